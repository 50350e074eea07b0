/*
 * Builds three cascading drop-down lists of continents, countries and cities, read from an Access
 * database through Jet OLE DB. On the first request the continents are loaded and placeholder
 * items are put into the other two lists. Choosing a continent loads its countries and then feeds
 * the selected country's value to LoadCities. Choosing a country loads its cities. Each change
 * rebuilds the path label. When cbSetFocus is checked, RadAjaxManager1 moves focus to the next
 * list, and from cities back to continents. Each placeholder sits at index 0, so an index above 0
 * means a real choice.
 */
namespace Telerik.AJAXExamplesCSharp.AJAX.Examples.Functionality.SettingFocus
{
	using System;
	using System.Data;
	using System.Drawing;
	using System.Data.OleDb;
	using System.Web;
	using System.Web.UI.WebControls;
	using System.Web.UI.HtmlControls;
	using Telerik.QuickStart;

	public class DefaultCS : XhtmlPage
	{
	
		protected System.Web.UI.WebControls.DropDownList ddlContinents;
		protected System.Web.UI.WebControls.DropDownList ddlCountries;
		protected System.Web.UI.WebControls.DropDownList ddlCities;
		protected System.Web.UI.WebControls.Label lbPath;
		protected System.Web.UI.WebControls.CheckBox cbSetFocus;
        protected System.Web.UI.WebControls.Image Image1;
        protected Telerik.WebControls.RadAjaxManager RadAjaxManager1;
        protected Telerik.WebControls.AjaxLoadingPanel LoadingPanel1;

		private void Page_Load(object sender, System.EventArgs e)
		{
			// Later requests keep the list contents through view state, so the database is read
			// again only when a selection changes.
			if(!this.Page.IsPostBack)
			{
				LoadContinents();
				ResetControls();
			}	
		}

		protected override void OnInit(EventArgs e)
		{
			InitializeComponent();
			base.OnInit(e);
		}
		
		private void InitializeComponent()
		{    
			this.ddlContinents.SelectedIndexChanged += new System.EventHandler(this.ddlContinents_SelectedIndexChanged);
			this.ddlCountries.SelectedIndexChanged += new System.EventHandler(this.ddlCountries_SelectedIndexChanged);
			this.ddlCities.SelectedIndexChanged += new System.EventHandler(this.ddlCities_SelectedIndexChanged);
			this.Load += new System.EventHandler(this.Page_Load);
		}

		private void LoadContinents()
		{
			string fileName = Server.MapPath("~/AJAX/Data/Countries.mdb");
			OleDbConnection con = new OleDbConnection(@"Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + fileName);

			con.Open();
			OleDbDataAdapter dataAdapter = new OleDbDataAdapter("SELECT * FROM Continents", con);

			DataTable dt = new DataTable();
			dataAdapter.Fill(dt);                     
			con.Close();

			ddlContinents.DataTextField = "Name";
			ddlContinents.DataValueField = "ID";
                                    
			ddlContinents.DataSource = dt;
			ddlContinents.DataBind();

			// The placeholder is inserted after binding so it lands at index 0. It has no explicit
			// value, so its value is its text.
			this.ddlContinents.Items.Insert(0, new ListItem(" - Select a continent - "));
			if(ddlContinents.SelectedIndex == -1)
				ddlContinents.SelectedIndex = 0;
		}

		private void ResetControls()
		{
			// The placeholders are added only when a list is empty, so repeated resets do not
			// stack them.
			if(ddlCountries.Items.Count == 0)
				ddlCountries.Items.Insert(0, new ListItem("- Select a country - ", "-1"));

			ddlCities.SelectedIndex = 0;
			if(ddlCities.Items.Count == 0)
				ddlCities.Items.Insert(0, new ListItem("- Select a city - ", "-1"));

			ddlCities.SelectedIndex = 0;
		}
		private void LoadCountries(string selectedValue)
		{
			// A value of "-1" means the placeholder is selected, and then nothing is loaded.
			if(selectedValue != "-1")
			{
				string fileName = Server.MapPath("~/AJAX/Data/Countries.mdb");
				OleDbConnection con = new OleDbConnection(@"Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + fileName);
				con.Open();

				OleDbDataAdapter dataAdapter;

				// OLE DB binds "?" parameters by position, so the single added parameter fills the
				// one placeholder.
				dataAdapter = new OleDbDataAdapter("SELECT * FROM Countries WHERE ContinentID = ?", con);
				dataAdapter.SelectCommand.Parameters.AddWithValue("ContinentID", selectedValue);
 
				DataTable dt = new DataTable();
				dataAdapter.Fill(dt);                     
				con.Close();
                                    
				ddlCountries.DataTextField = "Name";
				ddlCountries.DataValueField = "ID";
                                    
				ddlCountries.DataSource = dt;
				ddlCountries.DataBind();

				ddlCountries.Enabled = true;
				// Binding replaces the list's items, so the placeholder with value "-1" is
				// inserted again afterwards.
				this.ddlCountries.Items.Insert(0, new ListItem("- Select a country -", "-1"));
				// If no item is selected, the list falls back to the placeholder.
				if(ddlCountries.SelectedIndex == -1)
					ddlCountries.SelectedIndex = 0;
			}       
		}

		private void LoadCities(string selectedValue)
		{
			if(selectedValue != "-1")
			{
				string fileName = Server.MapPath("~/AJAX/Data/Countries.mdb");
				OleDbConnection con = new OleDbConnection(@"Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + fileName);
				con.Open();

				OleDbDataAdapter dataAdapter;

				dataAdapter = new OleDbDataAdapter("SELECT * FROM Cities WHERE CountryID = ?", con);
				dataAdapter.SelectCommand.Parameters.AddWithValue("CountryID", selectedValue);
 
				DataTable dt = new DataTable();
				dataAdapter.Fill(dt);                     
				con.Close();
                                    
				ddlCities.DataTextField = "Name";
				ddlCities.DataValueField = "ID";
                                    
				ddlCities.DataSource = dt;
				ddlCities.DataBind();
				this.ddlCities.Items.Insert(0, new ListItem("- Select a city - ", "-1"));
				ddlCities.Enabled = true;
				if(ddlCities.SelectedIndex == -1)
					ddlCities.SelectedIndex = 0;
			}
			else
			{
				if(ddlCities.Items.Count == 0)
					ddlCities.Items.Insert(0, new ListItem("- Select a city - ", "-1"));

				ddlCities.SelectedIndex = 0;
				ddlCities.Enabled = false;
			}
		}

		private void UpdatePath()
		{
			lbPath.Text = string.Empty;

			// The path is built only through consecutive real choices. For example, a continent
			// and a city with the country left on its placeholder shows only the continent.
			if(ddlContinents.SelectedIndex > 0)
			{
				lbPath.Text += ddlContinents.SelectedItem.Text;
				if(ddlCountries.SelectedIndex > 0)
				{
					lbPath.Text += " > " + ddlCountries.SelectedItem.Text ;
					if(ddlCities.SelectedIndex > 0)
						lbPath.Text += " > " +  ddlCities.SelectedItem.Text;
				}
			}
		}
		private void ddlContinents_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			if (ddlContinents.SelectedIndex > 0)
			{
				LoadCountries(ddlContinents.SelectedItem.Value);
				// This runs right after the country list is rebuilt. If the placeholder is then
				// selected, its "-1" value takes LoadCities' else branch, which disables the city
				// list.
				LoadCities(ddlCountries.SelectedItem.Value);
				if(cbSetFocus.Checked)
					this.RadAjaxManager1.FocusControl(ddlCountries.ClientID);
			}
			else 
			{
				// Going back to the continent placeholder disables both lower lists without
				// clearing their items.
				ddlCountries.Enabled = false;
				ddlCities.Enabled = false;
				ResetControls();
			}
			this.UpdatePath();
		}

		private void ddlCountries_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			// Picking the country placeholder leaves the city list as it is and only refreshes the
			// path.
			if (ddlCountries.SelectedIndex > 0)
			{
				LoadCities(ddlCountries.SelectedItem.Value);	
				if(cbSetFocus.Checked)
					this.RadAjaxManager1.FocusControl(ddlCities.ClientID);
			}
			this.UpdatePath();
		}

		private void ddlCities_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			this.UpdatePath();
			// After a city is chosen, focus cycles back to the first list.
			if(cbSetFocus.Checked)
				this.RadAjaxManager1.FocusControl(ddlContinents.ClientID);
		}
	}
}
