/*
 * Writes details of a posted file into the UploadedFileLog element. A heading and the encoded
 * nickname are always written, followed by the file's name and byte size when a non-empty file
 * arrived. The log is reset on each send.
 */
namespace Telerik.AJAXExamplesCSharp.AJAX.Examples.Common.FileUpload
{
	using System;
	using System.Web;
	using System.Web.UI;
	using System.Web.UI.HtmlControls;
	using System.Web.UI.WebControls;
	using Telerik.WebControls;
	using Telerik.QuickStart;

	public class DefaultCS : XhtmlPage
	{
        protected System.Web.UI.WebControls.Button ButtonSend;
        protected Telerik.WebControls.RadAjaxPanel RadAjaxPanel1;
        protected System.Web.UI.HtmlControls.HtmlGenericControl UploadedFileLog;
        protected System.Web.UI.WebControls.Label Label1;
        protected System.Web.UI.WebControls.TextBox NickTextBox;
        protected System.Web.UI.WebControls.Label Label2;
        protected System.Web.UI.WebControls.Image Image1;
        protected Telerik.WebControls.AjaxLoadingPanel LoadingPanel1;
        protected System.Web.UI.HtmlControls.HtmlInputFile FileUpload1;

        private void Page_Load(object sender, System.EventArgs e)
		{
		}

		override protected void OnInit(EventArgs e)
		{
			InitializeComponent();
			base.OnInit (e);
		}

		private void InitializeComponent()
		{    
			this.ButtonSend.Click += new System.EventHandler(this.ButtonSend_Click);
			this.Load += new System.EventHandler(this.Page_Load);
		}

		private void ButtonSend_Click(object sender, System.EventArgs e)
		{
			System.Web.HttpPostedFile file = this.FileUpload1.PostedFile;

			this.UploadedFileLog.InnerHtml = "<b>Uploaded file inforamation</b>: <hr />";            
			// InnerHtml takes raw markup, so the user-supplied nickname and file name are
			// HtmlEncoded first.
			this.UploadedFileLog.InnerHtml += "<b>Nick name</b>: " + HttpUtility.HtmlEncode(this.NickTextBox.Text);            
			
			// A null PostedFile and a zero-length file both end with the same "No uploaded files
			// yet." text.
			if (file != null)
			{
				if (file.ContentLength > 0)
				{
					this.UploadedFileLog.InnerHtml += String.Format("<br /><b>Filename</b>: {0}",HttpUtility.HtmlEncode(file.FileName));
					// The size is a plain byte count, for example "2048 bytes".
					this.UploadedFileLog.InnerHtml += String.Format("<br /><b>File Size</b>: {0} bytes",file.ContentLength);							
				}
				else
				{
					this.UploadedFileLog.InnerHtml += "<br />No uploaded files yet.";
				}
			}
			else
			{
				this.UploadedFileLog.InnerHtml += "<br />No uploaded files yet.";
			}
		}		
	}
}
