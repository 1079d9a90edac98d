using System;
using System.Windows.Forms;

namespace Garteno.Utilities
{
    public static class ControlExtensions
    {
        /// <summary>
        /// Used to easily manage control invokations.
        /// </summary>
        /// <param name="control">A control that inherits from control, such as a Form1 window</param>
        /// <param name="action">An action to invoke</param>
        public static void InvokeIfRequired(this Control control, Action action)
        {
            if (control.InvokeRequired)
            {
                control.Invoke(action);
            }
            else
            {
                action();
            }
        }

        /// <summary>
        /// Used to easily manage control invokations.
        /// </summary>
        /// <typeparam name="TResult">Result returned</typeparam>
        /// <param name="control">A control that inherits from control, such as a Form1 window</param>
        /// <param name="action">An action to invoke</param>
        public static TResult InvokeIfRequired<TResult>(
            this Control control, Func<TResult> action)
        {
            if (control.InvokeRequired)
            {
                return (TResult)control.Invoke(action);
            }
            else
            {
                return action();
            }
        }
    }
}
