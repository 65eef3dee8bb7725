/*
 * Hooks two process-wide exception events and sends both to the same modal error form.
 * InitialiseExceptionHandling attaches the handlers, so it has to run before any failure it should
 * catch. MyExceptionHandler serves unhandled exceptions on any thread, and MyThreadHandler serves
 * those raised on the Windows Forms UI thread. Both fill the form's caption, title, message and
 * restart label in the same order, then block on ShowDialog.
 */
using System;
using Microsoft.VisualBasic.CompilerServices;

namespace COW7
{
	internal static class basErrorHandler
	{
		public static void InitialiseExceptionHandling()
		{
			var MyDomain = AppDomain.CurrentDomain;
			MyDomain.UnhandledException += MyExceptionHandler;
			System.Windows.Forms.Application.ThreadException += MyThreadHandler;
		}


		public static void MyExceptionHandler(object sender, System.UnhandledExceptionEventArgs e)
		{
			Exception MyException = (Exception)e.ExceptionObject;
			// The caption is set first because the title and the restart label below are built
			// from it.
			COW7.My.MyProject.Forms.frmError.Text = COW7.basHeader10.PRODUCT + "data";
			COW7.My.MyProject.Forms.frmError.LabelTitle.Text = COW7.My.MyProject.Forms.frmError.Text + " has encountered a problem and needs to close.";
			// When the Visual Basic Err object holds a nonzero number, that number is shown ahead
			// of the exception message.
			if ((Microsoft.VisualBasic.Information.Err().Number != 0))
			{
				COW7.My.MyProject.Forms.frmError.LabelError.Text = "Error: " + Conversions.ToString(Microsoft.VisualBasic.Information.Err().Number) + "  " + MyException.Message;
			}
			else
			{
				COW7.My.MyProject.Forms.frmError.LabelError.Text = MyException.Message;
			}
			COW7.My.MyProject.Forms.frmError.CheckBoxRestart.Text = "Restart " + COW7.My.MyProject.Forms.frmError.Text;
			COW7.My.MyProject.Forms.frmError.ShowDialog();
		}


		public static void MyThreadHandler(object sender, System.Threading.ThreadExceptionEventArgs e)
		{
			COW7.My.MyProject.Forms.frmError.Text = COW7.basHeader10.PRODUCT + "data";
			COW7.My.MyProject.Forms.frmError.LabelTitle.Text = COW7.My.MyProject.Forms.frmError.Text + " has encountered a problem and needs to close.";
			if ((Microsoft.VisualBasic.Information.Err().Number != 0))
			{
				COW7.My.MyProject.Forms.frmError.LabelError.Text = "Error: " + Conversions.ToString(Microsoft.VisualBasic.Information.Err().Number) + "  " + e.Exception.Message;
			}
			else
			{
				COW7.My.MyProject.Forms.frmError.LabelError.Text = e.Exception.Message;
			}
			COW7.My.MyProject.Forms.frmError.CheckBoxRestart.Text = "Restart " + COW7.My.MyProject.Forms.frmError.Text;
			COW7.My.MyProject.Forms.frmError.ShowDialog();
		}
	}
}
