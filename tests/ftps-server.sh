#!/bin/bash
# Starts Debian's vsftpd on 127.0.0.1 at a free port as the FTPS server of the FTP jobs: anonymous
# read and write in a fresh folder, TLS with a certificate made now for CN=localhost and trusted
# for Mono. Prints FTP_URL, FTP_DIR and FTP_PID as shell assignments for eval.
set -e
dir=$(mktemp -d)
chmod 755 "$dir"
mkdir -p "$dir/root/pub"
# vsftpd refuses an anon_root that ftp can write, so only the subfolder is ftp's.
chown ftp "$dir/root/pub"
# cert-sync makes this the one certificate of Mono's user store; it drops a new certificate whose
# subject equals the old one's, so the subject also names this run's folder.
openssl req -x509 -newkey rsa:2048 -nodes -days 2 -keyout "$dir/key.pem" -out "$dir/cert.pem" \
    -subj "/CN=localhost/O=${dir##*/}" -addext subjectAltName=DNS:localhost 2>/dev/null
cert-sync --user "$dir/cert.pem" >/dev/null
port=$(python3 -c 'import socket; s = socket.socket(); s.bind(("127.0.0.1", 0)); print(s.getsockname()[1])')
cat > "$dir/vsftpd.conf" <<EOF
listen=YES
listen_address=127.0.0.1
listen_port=$port
background=NO
anonymous_enable=YES
anon_root=$dir/root
write_enable=YES
anon_upload_enable=YES
anon_other_write_enable=YES
anon_umask=022
ssl_enable=YES
allow_anon_ssl=YES
require_ssl_reuse=NO
seccomp_sandbox=NO
rsa_cert_file=$dir/cert.pem
rsa_private_key_file=$dir/key.pem
EOF
vsftpd "$dir/vsftpd.conf" >"$dir/vsftpd.log" 2>&1 &
sleep 1
echo "FTP_URL=ftp://localhost:$port/pub/ FTP_DIR=$dir/root/pub FTP_PID=$!"
