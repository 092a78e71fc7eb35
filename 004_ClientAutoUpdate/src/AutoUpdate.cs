/*
 * Runs a program update as a fixed chain of steps on a form: download, decompress, install, clean
 * up and restart. Each step sets its row's label and icon to working, records the phase in
 * m_UpdateStatus, and starts a worker that is given a success callback and a failure callback.
 * Each success callback marks its row done, drops its worker and starts the next step. Every
 * failure goes through the ErrorText setter, whether it comes from a worker or from an exception
 * while starting one. The chain starts from the Load handler, and only once the constructor has
 * received a non-empty partial URL.
 */
#region Using Directives

using System;
using System.IO;
using System.Windows.Forms;
using System.Reflection;
using ClientAutoUpdate.Event;

#endregion

namespace ClientAutoUpdate
{
	/// <summary>
	/// Summary description for AutoUpdate.
	/// </summary>
	public class AutoUpdate : System.Windows.Forms.Form
	{

		#region Constants

		// The path of the ZenleZa program directory: the updater is deployed beside the program
		public static readonly string ZENLEZA_PPC_DIRECTORY = Path.GetDirectoryName(Assembly.GetExecutingAssembly().ManifestModule.FullyQualifiedName) + Path.DirectorySeparatorChar;
		// The file path used to download the client update files with
		private const string DOWNLOAD_PATH = "hh/ZenleZaPocketPC.cab";
		// The name of the downloaded compressed file
		private const string LOCAL_FILE_COMPRESSED_NAME = "ZenleZaPocketPC.gz";
		// The name of the decompressed file we downloaded
		private const string LOCAL_FILE_DECOMPRESSED_NAME = "ZenleZaPocketPC.cab";

		// The images contained in the image list
		private enum Images
		{
			/// <summary>
			/// These values are used as indexes into imgList, so their order must match the order
			/// in which InitializeComponent adds the three images.
			/// </summary>
			Working = 0,
			Done = 1,
			Error = 2
		}

		// The phases of the program
		private enum UpdateStatuses
		{
			/// <summary>
			/// Initializing is the default value, so m_UpdateStatus holds it until Download runs,
			/// and errors raised in that phase mark no row.
			/// </summary>
			Initializing = 0,
			Downloading = 1,
			Decompressing = 2,
			Installing = 3,
			CleaningUp = 4,
			Restarting = 5
		}

		#endregion

		#region Members

		// Program Data
		private System.ComponentModel.IContainer components;
		private System.Windows.Forms.MainMenu mainMenu;
		private System.Windows.Forms.PictureBox pictLogo;
		private System.Windows.Forms.Label lblDownload;
		private System.Windows.Forms.PictureBox imgDownloadStatus;
		private System.Windows.Forms.ImageList imgList;
		private System.Windows.Forms.PictureBox imgInstallStatus;
		private System.Windows.Forms.Label lblInstall;
		private System.Windows.Forms.PictureBox imgRestartStatus;
		private System.Windows.Forms.Label lblRestart;
		private System.Windows.Forms.MenuItem menuExit;
		private System.Windows.Forms.PictureBox imgDecompressStatus;
		private System.Windows.Forms.Label lblDecompress;
		private System.Windows.Forms.PictureBox imgCleanupStatus;
		private System.Windows.Forms.Label lblCleanup;
		private System.Windows.Forms.TextBox txtError;
		/// <summary>
		/// Written by RootDirectory on every read but never read back; the two fields below cache
		/// file paths, and an empty value means the path has not been built yet.
		/// </summary>
		private string m_RootDirectory = "";
		private string m_LocalCompressedFileName = "";
		private string m_LocalDecompressedFileName = "";
		
		/// <summary>
		/// The Full URL where to get the files
		/// To be received by the main application
		/// </summary>
		private readonly string m_DownloadPartialURL;
		/// <summary>
		/// The current phase, which ErrorText reads to decide which row gets the error icon; each
		/// step sets it before starting its worker.
		/// </summary>
		private UpdateStatuses m_UpdateStatus;

		// Asynchronous worker objects
		private Downloader m_Downloader;
		/// <summary>
		/// StopProcess aborts these first three workers; m_Cleanup and m_Restarter are only cleared
		/// by their own callbacks.
		/// </summary>
		private Decompresser m_Decompresser;
		private Installer m_Installer;
		private Cleanup m_Cleanup;
		private Restarter m_Restarter;

		#endregion

		#region Events

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if (components != null) 
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		#endregion Events

		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(AutoUpdate));
			this.mainMenu = new System.Windows.Forms.MainMenu();
			this.menuExit = new System.Windows.Forms.MenuItem();
			this.pictLogo = new System.Windows.Forms.PictureBox();
			this.lblDownload = new System.Windows.Forms.Label();
			this.imgDownloadStatus = new System.Windows.Forms.PictureBox();
			this.imgList = new System.Windows.Forms.ImageList();
			this.imgInstallStatus = new System.Windows.Forms.PictureBox();
			this.lblInstall = new System.Windows.Forms.Label();
			this.imgRestartStatus = new System.Windows.Forms.PictureBox();
			this.lblRestart = new System.Windows.Forms.Label();
			this.imgDecompressStatus = new System.Windows.Forms.PictureBox();
			this.lblDecompress = new System.Windows.Forms.Label();
			this.imgCleanupStatus = new System.Windows.Forms.PictureBox();
			this.lblCleanup = new System.Windows.Forms.Label();
			this.txtError = new System.Windows.Forms.TextBox();
			this.SuspendLayout();
			// 
			// mainMenu
			// 
			this.mainMenu.MenuItems.Add(this.menuExit);
			// 
			// menuExit
			// 
			this.menuExit.Text = "Exit";
			this.menuExit.Click += new System.EventHandler(this.menuExit_Click);
			// 
			// pictLogo
			// 
			this.pictLogo.Image = ((System.Drawing.Image)(resources.GetObject("pictLogo.Image")));
			this.pictLogo.Location = new System.Drawing.Point(8, 8);
			this.pictLogo.Name = "pictLogo";
			this.pictLogo.Size = new System.Drawing.Size(103, 179);
			// 
			// lblDownload
			// 
			this.lblDownload.Font = new System.Drawing.Font("Tahoma", 8F, System.Drawing.FontStyle.Bold);
			this.lblDownload.ForeColor = System.Drawing.Color.DarkGray;
			this.lblDownload.Location = new System.Drawing.Point(132, 24);
			this.lblDownload.Name = "lblDownload";
			this.lblDownload.Size = new System.Drawing.Size(104, 16);
			this.lblDownload.Text = "Download";
			// 
			// imgDownloadStatus
			// 
			this.imgDownloadStatus.Location = new System.Drawing.Point(116, 24);
			this.imgDownloadStatus.Name = "imgDownloadStatus";
			this.imgDownloadStatus.Size = new System.Drawing.Size(15, 15);
			// 
			// imgList
			// 
			this.imgList.ImageSize = new System.Drawing.Size(15, 15);
			this.imgList.Images.Clear();
			this.imgList.Images.Add(((System.Drawing.Image)(resources.GetObject("resource"))));
			this.imgList.Images.Add(((System.Drawing.Image)(resources.GetObject("resource1"))));
			this.imgList.Images.Add(((System.Drawing.Image)(resources.GetObject("resource2"))));
			// 
			// imgInstallStatus
			// 
			this.imgInstallStatus.Location = new System.Drawing.Point(116, 72);
			this.imgInstallStatus.Name = "imgInstallStatus";
			this.imgInstallStatus.Size = new System.Drawing.Size(15, 15);
			// 
			// lblInstall
			// 
			this.lblInstall.Font = new System.Drawing.Font("Tahoma", 8F, System.Drawing.FontStyle.Bold);
			this.lblInstall.ForeColor = System.Drawing.Color.DarkGray;
			this.lblInstall.Location = new System.Drawing.Point(132, 72);
			this.lblInstall.Name = "lblInstall";
			this.lblInstall.Size = new System.Drawing.Size(104, 16);
			this.lblInstall.Text = "Install";
			// 
			// imgRestartStatus
			// 
			this.imgRestartStatus.Location = new System.Drawing.Point(116, 120);
			this.imgRestartStatus.Name = "imgRestartStatus";
			this.imgRestartStatus.Size = new System.Drawing.Size(15, 15);
			// 
			// lblRestart
			// 
			this.lblRestart.Font = new System.Drawing.Font("Tahoma", 8F, System.Drawing.FontStyle.Bold);
			this.lblRestart.ForeColor = System.Drawing.Color.DarkGray;
			this.lblRestart.Location = new System.Drawing.Point(132, 120);
			this.lblRestart.Name = "lblRestart";
			this.lblRestart.Size = new System.Drawing.Size(104, 16);
			this.lblRestart.Text = "Restart";
			// 
			// imgDecompressStatus
			// 
			this.imgDecompressStatus.Location = new System.Drawing.Point(116, 48);
			this.imgDecompressStatus.Name = "imgDecompressStatus";
			this.imgDecompressStatus.Size = new System.Drawing.Size(15, 15);
			// 
			// lblDecompress
			// 
			this.lblDecompress.Font = new System.Drawing.Font("Tahoma", 8F, System.Drawing.FontStyle.Bold);
			this.lblDecompress.ForeColor = System.Drawing.Color.DarkGray;
			this.lblDecompress.Location = new System.Drawing.Point(132, 48);
			this.lblDecompress.Name = "lblDecompress";
			this.lblDecompress.Size = new System.Drawing.Size(104, 16);
			this.lblDecompress.Text = "Decompress";
			// 
			// imgCleanupStatus
			// 
			this.imgCleanupStatus.Location = new System.Drawing.Point(116, 96);
			this.imgCleanupStatus.Name = "imgCleanupStatus";
			this.imgCleanupStatus.Size = new System.Drawing.Size(15, 15);
			// 
			// lblCleanup
			// 
			this.lblCleanup.Font = new System.Drawing.Font("Tahoma", 8F, System.Drawing.FontStyle.Bold);
			this.lblCleanup.ForeColor = System.Drawing.Color.DarkGray;
			this.lblCleanup.Location = new System.Drawing.Point(132, 96);
			this.lblCleanup.Name = "lblCleanup";
			this.lblCleanup.Size = new System.Drawing.Size(104, 16);
			this.lblCleanup.Text = "Clean up";
			// 
			// txtError
			// 
			this.txtError.BorderStyle = System.Windows.Forms.BorderStyle.None;
			this.txtError.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Bold);
			this.txtError.ForeColor = System.Drawing.Color.Red;
			this.txtError.Location = new System.Drawing.Point(4, 192);
			this.txtError.Multiline = true;
			this.txtError.Name = "txtError";
			this.txtError.Size = new System.Drawing.Size(236, 72);
			this.txtError.TabIndex = 12;
			// 
			// AutoUpdate
			// 
            this.AutoScaleDimensions = new System.Drawing.SizeF(96F, 96F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
            this.AutoScroll = true;
			this.ClientSize = new System.Drawing.Size(240, 268);
			this.Controls.Add(this.txtError);
			this.Controls.Add(this.imgCleanupStatus);
			this.Controls.Add(this.lblCleanup);
			this.Controls.Add(this.imgDecompressStatus);
			this.Controls.Add(this.lblDecompress);
			this.Controls.Add(this.imgRestartStatus);
			this.Controls.Add(this.lblRestart);
			this.Controls.Add(this.imgInstallStatus);
			this.Controls.Add(this.lblInstall);
			this.Controls.Add(this.imgDownloadStatus);
			this.Controls.Add(this.lblDownload);
			this.Controls.Add(this.pictLogo);
			this.Menu = this.mainMenu;
			this.Name = "AutoUpdate";
			this.Text = "Update ZenleZa";
			this.Load += new System.EventHandler(this.AutoUpdate_Load);
			this.ResumeLayout(false);
		}
		#endregion

		#region Constructor

		// Initialize application components
		public AutoUpdate(string downloadPartialURL) 
		{
			// The controls must exist before the URL is stored and before Load can run the update
			// chain.
			InitializeComponent();

			// The URL that was constructed and sent to the application
			m_DownloadPartialURL = downloadPartialURL;
		}

		#endregion

		#region Private Methods and Properties

        private void AutoUpdate_Load(object sender, System.EventArgs e)
        {
            // With no URL the status is still Initializing, so ErrorText shows the message without
            // marking any row, and no step is started.
            if (m_DownloadPartialURL == "")
            {
                ErrorText = "An error occured sending the download URL to the update program.\r\nPlease contact customer support.";
                return;
            }
            // Forces the form to paint before the first step changes its labels.
            this.Update();
            Download();
        }

		/// <summary>
		/// The Full URL where to get the files
		/// </summary>
		private string DownloadURL
		{
			// Plain concatenation, so the partial URL must end with a separator: "base/" gives
			// "base/hh/ZenleZaPocketPC.cab", while "base" would give "basehh/ZenleZaPocketPC.cab".
			get { return string.Format("{0}{1}", m_DownloadPartialURL, DOWNLOAD_PATH); }	
		}

		/// <summary>
		/// Set the error message for when we have a problem
		/// </summary>
		private string ErrorText
		{
			set 
			{
				txtError.Text = value;
				// Only the row of the phase in progress is marked; in Initializing no case matches
				// and only the text is shown.
				switch (m_UpdateStatus)
				{
					case UpdateStatuses.Downloading:
						imgDownloadStatus.Image = imgList.Images[(int)Images.Error];
						break;
					case UpdateStatuses.Decompressing:
						imgDecompressStatus.Image = imgList.Images[(int)Images.Error];
						break;
					case UpdateStatuses.Installing:
						imgInstallStatus.Image = imgList.Images[(int)Images.Error];
						break;
					case UpdateStatuses.CleaningUp:
						imgCleanupStatus.Image = imgList.Images[(int)Images.Error];
						break;
					case UpdateStatuses.Restarting:
						imgRestartStatus.Image = imgList.Images[(int)Images.Error];
						break;
				}
				// Any failure also aborts the download, decompress and install workers that are
				// still held.
				StopProcess();
			}
		}

		/// <summary>
		/// Gets the path where the program is running
		/// </summary>
		private string RootDirectory
		{
			get
			{
				// Get the full name of the executable.
				Assembly exeAssembly = Assembly.GetExecutingAssembly();
				// Built from the module's own path, so it points at the folder where the updater
				// runs.
				string fullPath = exeAssembly.ManifestModule.FullyQualifiedName;

				// Get the folder of the executable
				// Do not use Application.StartupPath as it will fail when running from the device
				m_RootDirectory = Path.GetDirectoryName(fullPath);
				return m_RootDirectory;
			}
		}

		/// <summary>
		/// The file path where to save the download
		/// </summary>
		private string LocalCompressedFileName
		{
			get 
			{
				// Built on the first read and reused afterwards.
				if (m_LocalCompressedFileName == "")
				{
					m_LocalCompressedFileName = Path.Combine(RootDirectory, LOCAL_FILE_COMPRESSED_NAME);	
				}
				return m_LocalCompressedFileName;
			}
		}

		private string LocalDecompressedFileName
		{
			get 
			{
				if (m_LocalDecompressedFileName == "")
				{
					m_LocalDecompressedFileName = Path.Combine(RootDirectory, LOCAL_FILE_DECOMPRESSED_NAME);
				}
				return m_LocalDecompressedFileName;
			}
		}

		/// <summary>
		/// Exit the program
		/// </summary>
		private void menuExit_Click(object sender, EventArgs e)
		{
			// Workers are aborted before the form closes so that none is left running after exit.
			StopProcess();
			Close();
		}

		/// <summary>
		/// Cancel any asynchronous tasks currently under progress
		/// </summary>
		private void StopProcess()
		{
			// End tasks
			if (m_Downloader != null)
			{
				try
				{
					if (m_Downloader != null)
					{
						// Any exception from Abort is swallowed, and the field is cleared
						// afterwards either way, so a later StopProcess skips this worker.
						m_Downloader.Abort();
					}
				}
				catch (Exception)
				{
				}
				m_Downloader = null;
			}

			if (m_Decompresser != null)
			{
				try
				{
					if (m_Decompresser != null)
					{
						m_Decompresser.Abort();
					}
				}
				catch (Exception)
				{
				}
				m_Decompresser = null;
			}

			if (m_Installer != null)
			{
				try
				{
					if (m_Installer != null)
					{
						m_Installer.Abort();
					}
				}
				catch (Exception)
				{
				}
				m_Installer = null;
			}
		}
	
		/********************************************
		 * Entry into Downloading methods
		 *******************************************/

		// Start the download
		private void Download()
		{
			lblDownload.Text = "Downloading...";
			lblDownload.ForeColor = System.Drawing.Color.Black;
			imgDownloadStatus.Image = imgList.Images[(int)ClientAutoUpdate.AutoUpdate.Images.Working];
			// The phase is set before the try, so if the constructor or Start throws, ErrorText
			// marks the download row.
			m_UpdateStatus = UpdateStatuses.Downloading;
			try
			{
				// The download is written straight to the .cab path that the install and clean-up
				// steps later use, not to the .gz name.
				m_Downloader = new Downloader(DownloadURL, 
					LocalDecompressedFileName,
					new NoParamEventInvoker(this, new NoParamEvent(DownloadSuccess)), 
					new StringEventInvoker(this, new StringEvent(DownloadFailure)));
				m_Downloader.Start();
			}
			catch (Exception ex)
			{
				ErrorText = ex.Message;
			}
		}

		// Download success
		private void DownloadSuccess()
		{
			lblDownload.Text = "Downloaded";
			imgDownloadStatus.Image = imgList.Images[(int)ClientAutoUpdate.AutoUpdate.Images.Done];
			// Cleared before the next step, so a later StopProcess does not abort a download that
			// has already finished.
			m_Downloader = null;

			Decompress();
		}

		// Download error
		private void DownloadFailure(string errorText)
		{
			// Cleared before ErrorText runs, so StopProcess does not try to abort this worker.
			m_Downloader = null;

			ErrorText = errorText;
		}

		/********************************************
		 * Entry into Decompressing methods
		 *******************************************/

		// Start decompressing the files
		private void Decompress()
		{
			lblDecompress.Text = "Decompressing...";
			lblDecompress.ForeColor = System.Drawing.Color.Black;
			imgDecompressStatus.Image = imgList.Images[(int)ClientAutoUpdate.AutoUpdate.Images.Working];
			m_UpdateStatus = UpdateStatuses.Decompressing;
			try
			{
                // No worker is started for this phase; DecompressSuccess runs at once on the same
                // call path, so this row is marked done and installing begins immediately.
                DecompressSuccess();
			}
			catch (Exception ex)
			{
				ErrorText = ex.Message;
			}
		}

		// Decompress success
		private void DecompressSuccess()
		{
			m_Decompresser = null;
			lblDecompress.Text = "Decompressed";
			imgDecompressStatus.Image = imgList.Images[(int)ClientAutoUpdate.AutoUpdate.Images.Done];

			// Install runs inside Decompress's try, but it has its own catch, so its start errors
			// are reported against the install row.
			Install();
		}

		// Decompress error
		private void DecompressFailure(string errorText)
		{
			m_Decompresser = null;
			ErrorText = errorText;
		}

		/********************************************
		 * Entry into Installing methods
		 *******************************************/

		// Start installing
		private void Install()
		{
			lblInstall.Text = "Installing...";
			lblInstall.ForeColor = System.Drawing.Color.Black;
			imgInstallStatus.Image = imgList.Images[(int)ClientAutoUpdate.AutoUpdate.Images.Working];
			m_UpdateStatus = UpdateStatuses.Installing;

			try
			{
				// Installs the .cab file that the download step saved beside the program.
				m_Installer = new Installer(LocalDecompressedFileName,						
						new NoParamEventInvoker(this, new NoParamEvent(InstallSuccess)), 
						new StringEventInvoker(this, new StringEvent(InstallFailure)));
				m_Installer.Start();
			}
			catch (Exception ex)
			{
				ErrorText = ex.Message;
			}
		}

		// Installing success
		private void InstallSuccess()
		{
			m_Installer = null;
			lblInstall.Text = "Installed";
			imgInstallStatus.Image = imgList.Images[(int)ClientAutoUpdate.AutoUpdate.Images.Done];

			// Clean-up only starts after a successful install, so the file is still in place while
			// it is installed.
			Cleanup();
		}

		// Installing error
		private void InstallFailure(string errorText)
		{
			m_Installer = null;
			ErrorText = errorText;
		}

		/********************************************
		 * Entry into clean up methods
		 *******************************************/

		// Start cleaning up
		private void Cleanup()
		{
			lblCleanup.Text = "Cleaning up...";
			lblCleanup.ForeColor = System.Drawing.Color.Black;
			imgCleanupStatus.Image = imgList.Images[(int)ClientAutoUpdate.AutoUpdate.Images.Working];
			m_UpdateStatus = UpdateStatuses.CleaningUp;

			try
			{
				// Given the same .cab path that was downloaded and installed.
				m_Cleanup = new Cleanup(LocalDecompressedFileName,
						new NoParamEventInvoker(this, new NoParamEvent(CleanupSuccess)), 
						new StringEventInvoker(this, new StringEvent(CleanupFailure)));
				m_Cleanup.Start();
			}
			catch (Exception ex)
			{
				ErrorText = ex.Message;
			}
		}

		// Clean up success
		private void CleanupSuccess()
		{
			m_Cleanup = null;
			lblCleanup.Text = "Cleaned up";
			imgCleanupStatus.Image = imgList.Images[(int)ClientAutoUpdate.AutoUpdate.Images.Done];

			Restart();
		}

		// Clean up error
		private void CleanupFailure(string errorText)
		{
			// Cleared before ErrorText runs; StopProcess does not handle this worker.
			m_Cleanup = null;
			ErrorText = errorText;
		}

		/********************************************
		 * Entry into Restarting methods
		 *******************************************/

		// Start restarting
		private void Restart()
		{
			lblRestart.Text = "Restarting...";
            lblRestart.ForeColor = System.Drawing.Color.Black;
			imgRestartStatus.Image = imgList.Images[(int)ClientAutoUpdate.AutoUpdate.Images.Working];
			m_UpdateStatus = UpdateStatuses.Restarting;
			try
			{
				// Unlike the other workers, this one is given no file path.
				m_Restarter = new Restarter(
						new NoParamEventInvoker(this, new NoParamEvent(RestartSuccess)), 
						new StringEventInvoker(this, new StringEvent(RestartFailure)));
				m_Restarter.Start();
			}
			catch (Exception ex)
			{
				ErrorText = ex.Message;
			}
		}

		// Restart success
		private void RestartSuccess()
		{
			m_Restarter = null;
			lblRestart.Text = "Restarted";
			imgRestartStatus.Image = imgList.Images[(int)ClientAutoUpdate.AutoUpdate.Images.Done];
            // Paints the done state so that it is seen before the form closes.
            this.Update();
            this.Close();
		}

		// Restart error
		private void RestartFailure(string errorText)
		{
			m_Restarter = null;
			ErrorText = errorText;
		}

		#endregion
	}
}

namespace ICSharpCode.SharpZipLib
{
	#region Zip Exception

	/// <summary>
	/// An error that occured while expanding a compressed file
	/// </summary> 
	public class ZipException : Exception
	{
		/// <summary>
		/// Carries no data beyond the message given to the base Exception.
		/// </summary>
		public ZipException() : base() 
		{
		}

		public ZipException(string msg) : base(msg) 
		{
		}
	}

	#endregion
}
