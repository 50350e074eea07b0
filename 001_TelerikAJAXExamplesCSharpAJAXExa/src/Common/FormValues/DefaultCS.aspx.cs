/*
 * Keeps an editable contact table in ViewState and shows it in a grid filtered by the chosen type.
 * The table is built on the first request; later handlers read it back, change it, and rebind
 * through the dataView property, which applies the current filter. Saving adds a row or overwrites
 * the first row whose name or email matches. Edit and Delete find their row through the same
 * filtered view the grid was bound to. The radio buttons choose which group and avatar lists fill
 * the two drop-downs.
 */
namespace Telerik.AJAXExamplesCSharp.AJAX.Examples.Common.FormValues
{
	using System;
	using System.Web;
	using System.Web.UI;
	using System.Web.UI.HtmlControls;
	using System.Web.UI.WebControls;
	using Telerik.WebControls;
	using Telerik.QuickStart;
	using System.Data;

	public class DefaultCS : XhtmlPage
	{
		protected System.Web.UI.WebControls.TextBox nameBox;
		protected System.Web.UI.WebControls.TextBox emailBox;
		protected System.Web.UI.WebControls.RadioButton personalRadioButton;
		protected System.Web.UI.WebControls.RadioButton workRadioButton;
		protected System.Web.UI.WebControls.DropDownList groupDropDown;
		protected System.Web.UI.WebControls.DropDownList avatarDropDown;
		protected System.Web.UI.WebControls.DropDownList contactsFilterDropDown;
		protected System.Web.UI.WebControls.DataGrid contactsGrid;
		protected System.Web.UI.WebControls.ImageButton saveButton;
		protected System.Web.UI.WebControls.ImageButton cancelButton;
		protected Telerik.WebControls.RadAjaxManager RadAjaxManager1;
		protected Telerik.WebControls.AjaxLoadingPanel LoadingPanel1;
		protected System.Web.UI.HtmlControls.HtmlImage Img1;
		protected Telerik.WebControls.AjaxLoadingPanel bigLoadingPanel;
		protected Telerik.WebControls.AjaxLoadingPanel progressBarLoadingPanel;
		protected System.Web.UI.HtmlControls.HtmlImage Img2;
		protected System.Web.UI.WebControls.Panel leftPanel;


		/// <summary>
		/// The table travels in ViewState, so each page instance edits its own copy. Rows changed
		/// through this getter stay changed for the rest of the request because the same instance
		/// is returned.
		/// </summary>
		private DataTable dataTable
		{
			get { return (DataTable)ViewState["table"]; }
			set { ViewState["table"] = value; }
		}

		private DataView dataView
		{
			get
			{
				// A new view is built on each read, so it reflects the table and the drop-down's
				// current selection.
				DataView dataView = new DataView(dataTable);

				ListItem item = contactsFilterDropDown.Items[contactsFilterDropDown.SelectedIndex];

				// "All" leaves RowFilter empty. Any other value, such as "Work", becomes the
				// filter Type = 'Work'.
				if(item.Value != "All")
					dataView.RowFilter = String.Format("Type = '{0}'", item.Value);

				return dataView;
			}
		}
		
		private void Page_Load(object sender, System.EventArgs e)
		{
			if(!Page.IsPostBack)
			{
				dataTable = new DataTable();
				dataTable.Columns.Add("Name", typeof(string));
				dataTable.Columns.Add("Email", typeof(string));
				dataTable.Columns.Add("Type", typeof(string));

				dataTable.Rows.Add(new object[] {"Joe Satriani", "joe@domain.com", "Personal"});
				dataTable.Rows.Add(new object[] {"Steve Vai", "steve@domain.com", "Personal"});
				dataTable.Rows.Add(new object[] {"Tony Macalpine", "tony@domain.com", "Personal"});
				dataTable.Rows.Add(new object[] {"Brett Garsed", "brett@domain.com", "Work" });
				dataTable.Rows.Add(new object[] {"Rey Mysterio", "ray@wwe.com", "Work" });
				dataTable.Rows.Add(new object[] {"Yngwie Malmsteen", "yngwie@domain.com", "Work" });
				// The grid and drop-downs are bound only here on the first request. After that,
				// the event handlers rebind them.
				BindGrid();
				BindGroupsAndAvatars();
			}
		}

		override protected void OnInit(EventArgs e)
		{
			InitializeComponent();
			base.OnInit (e);
		}

		private void InitializeComponent()
		{    
			this.contactsFilterDropDown.SelectedIndexChanged += new System.EventHandler(this.contactsFilterDropDown_SelectedIndexChanged);
			this.personalRadioButton.CheckedChanged += new System.EventHandler(this.personalRadioButton_CheckedChanged);
			this.workRadioButton.CheckedChanged += new System.EventHandler(this.workRadioButton_CheckedChanged);
			this.contactsGrid.EditCommand += new System.Web.UI.WebControls.DataGridCommandEventHandler(this.contactsGrid_EditCommand);
			this.contactsGrid.DeleteCommand += new System.Web.UI.WebControls.DataGridCommandEventHandler(this.contactsGrid_DeleteCommand);
			this.saveButton.Click += new System.Web.UI.ImageClickEventHandler(this.saveButton_Click);
			this.cancelButton.Click += new System.Web.UI.ImageClickEventHandler(this.cancelButton_Click);
			this.Load += new System.EventHandler(this.Page_Load);
		
		}

		/// <summary>
		/// BindGrid gets its filtering from the dataView property.
		/// </summary>
		private void contactsFilterDropDown_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			BindGrid();	
		}
	
		private void BindGrid()
		{			
			contactsGrid.DataSource = dataView;
			contactsGrid.DataBind();			
		}

		private void personalRadioButton_CheckedChanged(object sender, System.EventArgs e)
		{
			BindGroupsAndAvatars();
		}

		private void BindGroupsAndAvatars()
		{
			string[] personalGroups = {"Family", "Friends"};
			string[] workGroups = {"Sales", "Engineering"};

			string[] personalAvatars = {"Heart", "Smile"};
			string[] workAvatars = {"VIP", "Local", "Foreign"};
																		 
			// If personal is unchecked, including when both buttons are unchecked, the work lists
			// are used.
			if(personalRadioButton.Checked)
			{
				BindDropDown(groupDropDown, personalGroups);
				BindDropDown(avatarDropDown, personalAvatars);
			}
			else
			{
				BindDropDown(groupDropDown, workGroups);
				BindDropDown(avatarDropDown, workAvatars);
			}
		}

		private void BindDropDown(DropDownList dropDown, string[] items)
		{
			dropDown.DataSource = items;
			dropDown.DataBind();
		}

		private void workRadioButton_CheckedChanged(object sender, System.EventArgs e)
		{
			BindGroupsAndAvatars();
		}

		private void cancelButton_Click(object sender, System.Web.UI.ImageClickEventArgs e)
		{
			ClearFields();
		}

		private void ClearFields()
		{
			nameBox.Text = "";
			emailBox.Text = "";
		}

		private void saveButton_Click(object sender, System.Web.UI.ImageClickEventArgs e)
		{
			string type = "Personal";

			if(workRadioButton.Checked)
				type = "Work";

			string name = nameBox.Text;
			string email = emailBox.Text;			

			// An empty name saves nothing and leaves the fields unchanged.
			if(name == string.Empty)
				return;
		
			// A match on either name or email updates that row. For example, changing a contact's
			// email but keeping the name edits the row instead of adding one.
			DataRow row = FindRow(name, email);
			
			if(row == null)
			{
				dataTable.Rows.Add(new object[] {name, email, type});
			}
			else
			{
				row["Name"] = name;
				row["Email"] = email;
				row["Type"] = type;
			}


			BindGrid();
			ClearFields();
		}

		private DataRow FindRow(string name, string email)
		{			
			// Single quotes are doubled for the Select expression, so O'Neil becomes 'O''Neil'. If
			// several rows match, the first one returned is used.
			DataRow[] rows = dataTable.Select(String.Format("Name = '{0}' OR Email = '{1}'", name.Replace("'", "''"), email.Replace("'", "''")));
			
			if(rows.Length > 0)
				return rows[0];
			
			return null;
		}

		private void contactsGrid_DeleteCommand(object source, System.Web.UI.WebControls.DataGridCommandEventArgs e)
		{
			DataRow row = GetRow(e);

			// Delete marks the row as deleted, and the view's default row-state filter leaves it
			// out, so the row drops from the rebound grid.
			row.Delete();
			
			BindGrid();
		}

		private DataRow GetRow(DataGridCommandEventArgs e)
		{
			// DataSetIndex is the item's position in the data the grid was bound to. Using it on a
			// freshly built view assumes the filter has not changed since that binding.
			int rowIndex = e.Item.DataSetIndex;

			return dataView[rowIndex].Row; 
		}

		private void contactsGrid_EditCommand(object source, System.Web.UI.WebControls.DataGridCommandEventArgs e)
		{
			DataRow row = GetRow(e);

			nameBox.Text = (string)row["Name"];
			emailBox.Text = (string)row["Email"];

			// Both buttons are cleared first, so exactly one ends up checked. Any type other than
			// "Personal" checks Work.
			personalRadioButton.Checked = workRadioButton.Checked = false;
			if((string)row["Type"] == "Personal")
				personalRadioButton.Checked = true;
			else
				workRadioButton.Checked = true;

			// The drop-downs are rebound to match the type just set.
			BindGroupsAndAvatars();
		}
    
	}
}
