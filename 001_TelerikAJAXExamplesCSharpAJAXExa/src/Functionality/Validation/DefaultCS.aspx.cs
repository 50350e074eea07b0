/*
 * Registration form with two required-field validators. Page_Load clears the result labels on
 * every request, so a result message lasts only one response. The radio list switches the
 * validators' client-side checking on or off. The register button shows the entered name only when
 * server-side validation passes.
 */
namespace Telerik.AJAXExamplesCSharp.AJAX.Examples.Functionality.Validation
{
	using System;
	using System.Drawing;
	using System.Web;
	using System.Web.UI.WebControls;
	using System.Web.UI.HtmlControls;
	using Telerik.QuickStart;
	
	public class DefaultCS : XhtmlPage
	{
		protected System.Web.UI.WebControls.Label Label1;
		protected System.Web.UI.WebControls.TextBox tbFirstName;
		protected System.Web.UI.WebControls.RequiredFieldValidator RequiredFieldValidator1;
		protected System.Web.UI.WebControls.Panel Panel1;
		protected System.Web.UI.WebControls.Label Label2;
		protected System.Web.UI.WebControls.TextBox tbLastName;
		protected System.Web.UI.WebControls.RequiredFieldValidator RequiredFieldValidator2;
		protected System.Web.UI.WebControls.Panel Panel2;
		protected System.Web.UI.WebControls.Label Label3;
		protected System.Web.UI.WebControls.Label Label4;
		protected System.Web.UI.WebControls.RadioButtonList RadioButtonList1;

		protected System.Web.UI.WebControls.Image Image1;
		protected Telerik.WebControls.AjaxLoadingPanel LoadingPanel1;
		protected System.Web.UI.WebControls.ValidationSummary ValidationSummary1;
		protected Telerik.WebControls.RadAjaxPanel RadAjaxPanel1;
		protected System.Web.UI.WebControls.Label RequiredLabel;
		protected System.Web.UI.WebControls.Image Image2;
		protected System.Web.UI.WebControls.Button RegisterButton;
		protected System.Web.UI.WebControls.Panel Panel3;

		private void Page_Load(object sender, System.EventArgs e)
		{
			this.InitControls();
		}

		protected override void OnInit(EventArgs e)
		{
			InitializeComponent();
			base.OnInit(e);
		}
		
		private void InitializeComponent()
		{    
			this.RegisterButton.Click += new System.EventHandler(this.RegisterButton_Click);
			this.RadioButtonList1.SelectedIndexChanged += new System.EventHandler(this.RadioButtonList1_SelectedIndexChanged);
			this.Load += new System.EventHandler(this.Page_Load);

		}

		private void InitControls()
		{
			Label3.Text = string.Empty;
			Label4.Text = string.Empty;
		}
		
		private void RadioButtonList1_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			int selectedItemIndex = RadioButtonList1.SelectedIndex;

			// Index 0 turns client-side checking on. Index 1 turns it off, so errors are found
			// only on the server. Any other index leaves the validators unchanged.
			if(selectedItemIndex == 0)
				foreach(BaseValidator validator in this.Validators)
					validator.EnableClientScript = true;
			else if(selectedItemIndex == 1)
				foreach(BaseValidator validator in this.Validators)
					validator.EnableClientScript = false;
		}

		private void RegisterButton_Click(object sender, System.EventArgs e)
		{
			// By the time this handler runs, the button's postback has already validated the page,
			// so IsValid reflects the server-side check.
			if(this.Page.IsValid)
			{
				Label3.Text = "Name Registered: ";
				// The name is HTML-encoded so the entered text is shown literally and not rendered
				// as markup.
				Label4.Text = HttpUtility.HtmlEncode(tbFirstName.Text + " " + tbLastName.Text);
			}
			else
				Label3.Text = "Account not registered! Validation error.";
		}
	}
}
