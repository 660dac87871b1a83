/*
 * Shows message boxes and runs two actions that can fail, reporting their exceptions in an error
 * box instead of letting them propagate. Boxes that take a parent form use its Text as the title.
 * The overloads without a parent pass null, which falls back to the default title.
 */
using System;
using System.Diagnostics;
using System.Windows.Forms;

namespace SidTool_2
{
    internal static class UiTools
    {
        private const string DEFAULT_MSG_BOX_TITLE = "SidTool Message";

        public static void ShowErrorBox(Form parent, string message)
        {
            // With a null parent, the box has no owner and its title is DEFAULT_MSG_BOX_TITLE.
            MessageBox.Show(parent, message, parent?.Text ?? DEFAULT_MSG_BOX_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
        }

        public static void ShowErrorBox(string message)
        {
            ShowErrorBox(null, message);
        }

        public static void ShowInfoBox(Form parent, string message)
        {
            MessageBox.Show(parent, message, parent?.Text ?? DEFAULT_MSG_BOX_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
        }

        public static void ShowUpdateInfoBox(Form parent, string message)
        {
            // This box always uses its own fixed title, whatever the parent form is.
            MessageBox.Show(parent, message, "A new version of SidTool is available.", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
        }

        public static void ShowInfoBox(string message)
        {
            ShowInfoBox(null, message);
        }

        public static DialogResult ShowYesNoQuestionBox(Form parent, string message)
        {
            // The result is DialogResult.Yes or DialogResult.No for the caller to test.
            return MessageBox.Show(parent, message, parent?.Text ?? DEFAULT_MSG_BOX_TITLE, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
        }

        public static void TryStartProcess(string s)
        {
            try
            {
                // Any launch failure is caught and shown to the user with the exception message.
                Process.Start(s);
            }
            catch (Exception ex)
            {
                ShowErrorBox("Failed to launch the process.\n\n" + ex.Message);
            }
        }

        public static void TrySetClipboardText(string text)
        {
            try
            {
                // A clipboard failure is caught and shown rather than thrown to the caller.
                Clipboard.SetText(text);
            }
            catch (Exception ex)
            {
                ShowErrorBox("Failed to copy text to the Clipboard.\n\n" + ex.Message);
            }
        }
    }
}
