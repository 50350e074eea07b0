/*
 * A radio list picks which one of three input controls is visible: a button, a checkbox list or a
 * country drop-down. Label1 echoes the input from whichever control is shown. It shows the
 * drop-down's value, the checked item texts, or "Submitted." after the button is clicked.
 * Visibility is kept across postbacks in view state, so only the radio handler changes it.
 */
namespace Telerik.AJAXExamplesCSharp.AJAX.Examples.Functionality.ShowingWebControls
{
	using System;
	using System.Web;
	using System.Web.UI.WebControls;
	using System.Web.UI.HtmlControls;
	using Telerik.QuickStart;

	public class DefaultCS : XhtmlPage
	{

		protected System.Web.UI.WebControls.RadioButtonList AjaxRadioButtonList;
		protected System.Web.UI.WebControls.Button Button1;
		protected System.Web.UI.WebControls.CheckBoxList CheckBoxList1;
		protected System.Web.UI.WebControls.DropDownList ddlCountry;
		protected System.Web.UI.WebControls.Label Label1;
		protected System.Web.UI.WebControls.Panel Panel1;

		protected Telerik.WebControls.RadAjaxManager RadAjaxManager1;
        protected Telerik.WebControls.AjaxLoadingPanel LoadingPanel1;
		protected System.Web.UI.HtmlControls.HtmlImage Img1;
		protected System.Web.UI.HtmlControls.HtmlImage Img2;
		protected Telerik.WebControls.AjaxLoadingPanel Loadingpanel2;

		private void Page_Load(object sender, System.EventArgs e)
		{
		}

		protected override void OnInit(EventArgs e)
		{
			InitializeComponent();
			base.OnInit(e);
		}
		
		private void InitializeComponent()
		{    
			this.AjaxRadioButtonList.SelectedIndexChanged += new System.EventHandler(this.AjaxRadioButtonList_SelectedIndexChanged);
			this.Button1.Click += new System.EventHandler(this.Button1_Click);
			this.CheckBoxList1.SelectedIndexChanged += new System.EventHandler(this.CheckBoxList1_SelectedIndexChanged);
			this.ddlCountry.SelectedIndexChanged += new System.EventHandler(this.ddlCountry_SelectedIndexChanged);
			this.Load += new System.EventHandler(this.Page_Load);
		}

		private void AjaxRadioButtonList_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			int selectedItemIndex = AjaxRadioButtonList.SelectedIndex;

			// Index 0 shows the button, 1 the checkbox list and 2 the drop-down. Any other index,
			// such as -1 when nothing is selected, hides all three.
			if(selectedItemIndex == 0)
			{
				this.Button1.Visible = true;
				this.CheckBoxList1.Visible = false;
				this.ddlCountry.Visible = false;
			}
			else if(selectedItemIndex == 1)
			{
				this.Button1.Visible = false;
				this.CheckBoxList1.Visible = true;
				this.ddlCountry.Visible = false;
			}
			else if(selectedItemIndex == 2)
			{
				this.Button1.Visible = false;
				this.CheckBoxList1.Visible = false;
				this.ddlCountry.Visible = true;
			}
			else
			{
				this.Button1.Visible = false;
				this.CheckBoxList1.Visible = false;
				this.ddlCountry.Visible = false;
			}
			this.UpdateLabel();
		}
		
		/// <summary>
		/// The drop-down wins if it is visible. When only the button is shown, the label is left
		/// empty.
		/// </summary>
		private void UpdateLabel()
		{
			Label1.Text = string.Empty;

			if(ddlCountry.Visible == true)
			{
				Label1.Text = this.ddlCountry.SelectedItem.Value;
			}
			else if(CheckBoxList1.Visible == true)
			{
				Label1.Text = string.Empty;
				// Checked texts are joined with a trailing space. For example, checking A and C
				// gives "A C ".
				foreach(ListItem item in this.CheckBoxList1.Items)
					if(item.Selected)
						Label1.Text += item.Text + " ";
			}
		}

		private void ddlCountry_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			UpdateLabel();
		}

		private void Button1_Click(object sender, System.EventArgs e)
		{
			Label1.Text = "Submitted.";
		}

		private void CheckBoxList1_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			Label1.Text = string.Empty;
			foreach(ListItem item in this.CheckBoxList1.Items)
				if(item.Selected)
					this.Label1.Text += item.Text + " ";
		}
	}
}
