/*
 * Main hands its arguments to one shared MyApplication, whose framework calls OnCreateMainForm for
 * the window and keeps the message loop running until that window is closed.
 */
using Microsoft.VisualBasic.ApplicationServices;

namespace testcontour
{
	// The program's start, as Visual Basic's application framework writes it: MyProject.Application runs Form1.
	internal static class MyProject
	{
		internal static MyApplication Application { get; } = new MyApplication();

		[System.STAThread]
		static void Main(string[] args)
		{
			Application.Run(args);
		}
	}

	internal class MyApplication : WindowsFormsApplicationBase
	{
		public MyApplication() : base(AuthenticationMode.Windows)
		{
			IsSingleInstance = false;
			EnableVisualStyles = true;
			SaveMySettingsOnExit = true;
			// Run returns once Form1 closes, even if other forms remain open.
			ShutdownStyle = ShutdownMode.AfterMainFormCloses;
		}

		protected override void OnCreateMainForm()
		{
			MainForm = new Form1();
		}
	}
}
