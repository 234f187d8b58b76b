/*
 * Declares user32 functions for finding a window's parent, class name and control ID, enumerating
 * child windows and sending messages. It also adds a helper that turns a native list of
 * length-prefixed byte entries into managed byte arrays. The helper reads memory in order from the
 * pointer it is given and does not use the extern declarations.
 */
using System;
using System.Text;
using System.Runtime.InteropServices;
using System.Collections.Generic;

namespace SELVIBEX.GUI
{
    //'' This is a support module procviding P/Invoke wrappers for native
    //'' win32 service functions 'n stuff ...
    public static class FileDialogInterop
    {

        //'' win32 api extern declarations
        [DllImport("user32.dll", CharSet = CharSet.Ansi, ExactSpelling = true, SetLastError = true)]
        public static extern IntPtr GetParent(IntPtr hWnd);

        /// <summary>
        /// ExactSpelling stops the runtime from adding the W suffix itself, so the wide entry point
        /// is named explicitly.
        /// </summary>
        [DllImport("user32.dll", EntryPoint = "GetClassNameW", CharSet = CharSet.Unicode, ExactSpelling = true, SetLastError = true)]
        public static extern Int32 GetClassName(IntPtr hWnd, StringBuilder param, Int32 length);

        [DllImport("user32.dll", CharSet = CharSet.Ansi, ExactSpelling = true, SetLastError = true)]
        public static extern Int32 GetDlgCtrlID(IntPtr hWnd);

        public delegate bool WndEnumProc(IntPtr hWnd, int lParam);
        [DllImport("user32.dll", CharSet = CharSet.Ansi, ExactSpelling = true, SetLastError = true)]
        public static extern bool EnumChildWindows(IntPtr hWndParent, WndEnumProc lpEnumFunc, IntPtr lParam);

        /// <summary>
        /// Two overloads share SendMessageW: this one passes a StringBuilder as a text buffer, the
        /// next passes a raw IntPtr value.
        /// </summary>
        [DllImport("user32.dll", EntryPoint = "SendMessageW", CharSet = CharSet.Unicode, ExactSpelling = true, SetLastError = true)]
        public static extern IntPtr SendMessage(IntPtr hWnd, uint msg, IntPtr wParam, StringBuilder lParam);

        [DllImport("user32.dll", EntryPoint = "SendMessageW", CharSet = CharSet.Unicode, ExactSpelling = true, SetLastError = true)]
        public static extern IntPtr SendMessage(IntPtr hWnd, uint msg, IntPtr wParam, IntPtr lParam);


        //'' helper function
        public static byte[][] IntPtrToItemIdList(IntPtr pNativeData)
        {
            List<byte[]> idList = new List<byte[]>();
            while (true)
            {
                // Each entry starts with a 2-byte size that includes the size field itself. A size
                // of zero ends the list and is the only stop condition.
                Int16 cb = Marshal.ReadInt16(pNativeData);
                pNativeData = new IntPtr(pNativeData.ToInt64() + 2L);
                if (cb == 0)
                {
                    break;
                }
                // Removes the size field's own two bytes, so a size of 10 copies 8 payload bytes.
                cb -= 2;
                byte[] abID = new byte[cb];
                for (int i = 0; i < cb; i++)
                {
                    abID[i] = Marshal.ReadByte(pNativeData);
                    pNativeData = new IntPtr(pNativeData.ToInt64() + 1L);
                }
                idList.Add(abID);
            }
            return idList.ToArray();
        }

    }

}
