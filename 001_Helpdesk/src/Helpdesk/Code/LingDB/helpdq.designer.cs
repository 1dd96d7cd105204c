#pragma warning disable 1591

namespace helpdesk.Code.LingDB
{
	using System.Data.Linq;
	using System.Data.Linq.Mapping;
	using System.Data;
	using System.Linq.Expressions;
	using System.ComponentModel;
	using System;

	[global::System.Data.Linq.Mapping.TableAttribute(Name="dbo.helpdesk_purchase_supply")]
	public partial class helpdesk_purchase_supply : INotifyPropertyChanging, INotifyPropertyChanged
	{
		
		private static PropertyChangingEventArgs emptyChangingEventArgs = new PropertyChangingEventArgs(String.Empty);
		
		private int _id;
		
		private string _supplyname;
		
		private string _contactname;
		
		private string _contacttel;
		
		private string _contactemail;
		
		private string _bankname;
		
		private string _bankno;
		
		private string _idcode;
		
		private string _note;
		
		private string _opname;
		
		private string _fax;
		
		private System.Nullable<int> _opuid;
		
    #region Extensibility Method Definitions
    partial void OnCreated();
    partial void OnidChanging(int value);
    partial void OnidChanged();
    partial void Onsupplynamechanging(string value);
    partial void Onsupplynamechanged();
    partial void Oncontactnamechanging(string value);
    partial void Oncontactnamechanged();
    partial void Oncontacttelchanging(string value);
    partial void Oncontacttelchanged();
    partial void Oncontactemailchanging(string value);
    partial void Oncontactemailchanged();
    partial void Onbanknamechanging(string value);
    partial void Onbanknamechanged();
    partial void OnbanknoChanging(string value);
    partial void OnbanknoChanged();
    partial void OnidcodeChanging(string value);
    partial void OnidcodeChanged();
    partial void OnnoteChanging(string value);
    partial void OnnoteChanged();
    partial void OnopnameChanging(string value);
    partial void OnopnameChanged();
    partial void OnfaxChanging(string value);
    partial void OnfaxChanged();
    partial void OnopuidChanging(System.Nullable<int> value);
    partial void OnopuidChanged();
    #endregion

        public helpdesk_purchase_supply() {
			OnCreated();
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_id", AutoSync=AutoSync.OnInsert, DbType="Int NOT NULL IDENTITY", IsPrimaryKey=true, IsDbGenerated=true)]
		public int id
		{
			get
			{
				return this._id;
			}
			set
			{
				if ((this._id != value))
				{
					this.OnidChanging(value);
					this.SendPropertyChanging();
					this._id = value;
					this.SendPropertyChanged("id");
					this.OnidChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_supplyname", DbType="NVarChar(500)")]
		public string supplyname
		{
			get
			{
				return this._supplyname;
			}
			set
			{
				if ((this._supplyname != value))
				{
					this.Onsupplynamechanging(value);
					this.SendPropertyChanging();
					this._supplyname = value;
					this.SendPropertyChanged("supplyname");
					this.Onsupplynamechanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_contactname", DbType="NVarChar(50)")]
		public string contactname
		{
			get
			{
				return this._contactname;
			}
			set
			{
				if ((this._contactname != value))
				{
					this.Oncontactnamechanging(value);
					this.SendPropertyChanging();
					this._contactname = value;
					this.SendPropertyChanged("contactname");
					this.Oncontactnamechanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_contacttel", DbType="NVarChar(500)")]
		public string contacttel
		{
			get
			{
				return this._contacttel;
			}
			set
			{
				if ((this._contacttel != value))
				{
					this.Oncontacttelchanging(value);
					this.SendPropertyChanging();
					this._contacttel = value;
					this.SendPropertyChanged("contacttel");
					this.Oncontacttelchanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_contactemail", DbType="NVarChar(500)")]
		public string contactemail
		{
			get
			{
				return this._contactemail;
			}
			set
			{
				if ((this._contactemail != value))
				{
					this.Oncontactemailchanging(value);
					this.SendPropertyChanging();
					this._contactemail = value;
					this.SendPropertyChanged("contactemail");
					this.Oncontactemailchanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_bankname", DbType="NVarChar(500)")]
		public string bankname
		{
			get
			{
				return this._bankname;
			}
			set
			{
				if ((this._bankname != value))
				{
					this.Onbanknamechanging(value);
					this.SendPropertyChanging();
					this._bankname = value;
					this.SendPropertyChanged("bankname");
					this.Onbanknamechanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_bankno", DbType="NVarChar(200)")]
		public string bankno
		{
			get
			{
				return this._bankno;
			}
			set
			{
				if ((this._bankno != value))
				{
					this.OnbanknoChanging(value);
					this.SendPropertyChanging();
					this._bankno = value;
					this.SendPropertyChanged("bankno");
					this.OnbanknoChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_idcode", DbType="NVarChar(50)")]
		public string idcode
		{
			get
			{
				return this._idcode;
			}
			set
			{
				if ((this._idcode != value))
				{
					this.OnidcodeChanging(value);
					this.SendPropertyChanging();
					this._idcode = value;
					this.SendPropertyChanged("idcode");
					this.OnidcodeChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_note", DbType="NVarChar(500)")]
		public string note
		{
			get
			{
				return this._note;
			}
			set
			{
				if ((this._note != value))
				{
					this.OnnoteChanging(value);
					this.SendPropertyChanging();
					this._note = value;
					this.SendPropertyChanged("note");
					this.OnnoteChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_opname", DbType="NVarChar(100)")]
		public string opname
		{
			get
			{
				return this._opname;
			}
			set
			{
				if ((this._opname != value))
				{
					this.OnopnameChanging(value);
					this.SendPropertyChanging();
					this._opname = value;
					this.SendPropertyChanged("opname");
					this.OnopnameChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_fax", DbType="NVarChar(100)")]
		public string fax
		{
			get
			{
				return this._fax;
			}
			set
			{
				if ((this._fax != value))
				{
					this.OnfaxChanging(value);
					this.SendPropertyChanging();
					this._fax = value;
					this.SendPropertyChanged("fax");
					this.OnfaxChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_opuid", DbType="Int")]
		public System.Nullable<int> opuid
		{
			get
			{
				return this._opuid;
			}
			set
			{
				if ((this._opuid != value))
				{
					this.OnopuidChanging(value);
					this.SendPropertyChanging();
					this._opuid = value;
					this.SendPropertyChanged("opuid");
					this.OnopuidChanged();
				}
			}
		}
		
		public event PropertyChangingEventHandler PropertyChanging;
		
		public event PropertyChangedEventHandler PropertyChanged;
		
		protected virtual void SendPropertyChanging()
		{
			if ((this.PropertyChanging != null))
			{
				this.PropertyChanging(this, emptyChangingEventArgs);
			}
		}
		
		protected virtual void SendPropertyChanged(String propertyName)
		{
			if ((this.PropertyChanged != null))
			{
				this.PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
			}
		}
	}

	[global::System.Data.Linq.Mapping.TableAttribute(Name="dbo.helpdesk_purchase_pro")]
	public partial class helpdesk_purchase_pro : INotifyPropertyChanging, INotifyPropertyChanged
	{
		
		private static PropertyChangingEventArgs emptyChangingEventArgs = new PropertyChangingEventArgs(String.Empty);
		
		private int _id;
		
		private string _name;
		
		private System.Nullable<int> _catid;
		
		private string _fm;
		
		private string _spec;
		
		private System.Nullable<decimal> _price;
		
		private string _unit;
		
		private string _note;
		
		private string _brand;
		
		private System.Nullable<int> _opuid;
		
		private string _opname;
		
    #region Extensibility Method Definitions
    partial void OnCreated();
    partial void OnidChanging(int value);
    partial void OnidChanged();
    partial void OnnameChanging(string value);
    partial void OnnameChanged();
    partial void OncatidChanging(System.Nullable<int> value);
    partial void OncatidChanged();
    partial void OnfmChanging(string value);
    partial void OnfmChanged();
    partial void OnspecChanging(string value);
    partial void OnspecChanged();
    partial void OnpriceChanging(System.Nullable<decimal> value);
    partial void OnpriceChanged();
    partial void OnunitChanging(string value);
    partial void OnunitChanged();
    partial void OnnoteChanging(string value);
    partial void OnnoteChanged();
    partial void OnbrandChanging(string value);
    partial void OnbrandChanged();
    partial void OnopuidChanging(System.Nullable<int> value);
    partial void OnopuidChanged();
    partial void OnopnameChanging(string value);
    partial void OnopnameChanged();
    #endregion

		
        public helpdesk_purchase_pro() {
			OnCreated();
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_id", AutoSync=AutoSync.OnInsert, DbType="Int NOT NULL IDENTITY", IsPrimaryKey=true, IsDbGenerated=true)]
		public int id
		{
			get
			{
				return this._id;
			}
			set
			{
				if ((this._id != value))
				{
					this.OnidChanging(value);
					this.SendPropertyChanging();
					this._id = value;
					this.SendPropertyChanged("id");
					this.OnidChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_name", DbType="NVarChar(300)")]
		public string name
		{
			get
			{
				return this._name;
			}
			set
			{
				if ((this._name != value))
				{
					this.OnnameChanging(value);
					this.SendPropertyChanging();
					this._name = value;
					this.SendPropertyChanged("name");
					this.OnnameChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_catid", DbType="Int")]
		public System.Nullable<int> catid
		{
			get
			{
				return this._catid;
			}
			set
			{
				if ((this._catid != value))
				{
					this.OncatidChanging(value);
					this.SendPropertyChanging();
					this._catid = value;
					this.SendPropertyChanged("catid");
					this.OncatidChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_fm", DbType="NVarChar(200)")]
		public string fm
		{
			get
			{
				return this._fm;
			}
			set
			{
				if ((this._fm != value))
				{
					this.OnfmChanging(value);
					this.SendPropertyChanging();
					this._fm = value;
					this.SendPropertyChanged("fm");
					this.OnfmChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_spec", DbType="NVarChar(200)")]
		public string spec
		{
			get
			{
				return this._spec;
			}
			set
			{
				if ((this._spec != value))
				{
					this.OnspecChanging(value);
					this.SendPropertyChanging();
					this._spec = value;
					this.SendPropertyChanged("spec");
					this.OnspecChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_price", DbType="Decimal(18,2)")]
		public System.Nullable<decimal> price
		{
			get
			{
				return this._price;
			}
			set
			{
				if ((this._price != value))
				{
					this.OnpriceChanging(value);
					this.SendPropertyChanging();
					this._price = value;
					this.SendPropertyChanged("price");
					this.OnpriceChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_unit", DbType="NVarChar(50)")]
		public string unit
		{
			get
			{
				return this._unit;
			}
			set
			{
				if ((this._unit != value))
				{
					this.OnunitChanging(value);
					this.SendPropertyChanging();
					this._unit = value;
					this.SendPropertyChanged("unit");
					this.OnunitChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_note", DbType="NVarChar(500)")]
		public string note
		{
			get
			{
				return this._note;
			}
			set
			{
				if ((this._note != value))
				{
					this.OnnoteChanging(value);
					this.SendPropertyChanging();
					this._note = value;
					this.SendPropertyChanged("note");
					this.OnnoteChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_brand", DbType="NVarChar(200)")]
		public string brand
		{
			get
			{
				return this._brand;
			}
			set
			{
				if ((this._brand != value))
				{
					this.OnbrandChanging(value);
					this.SendPropertyChanging();
					this._brand = value;
					this.SendPropertyChanged("brand");
					this.OnbrandChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_opuid", DbType="Int")]
		public System.Nullable<int> opuid
		{
			get
			{
				return this._opuid;
			}
			set
			{
				if ((this._opuid != value))
				{
					this.OnopuidChanging(value);
					this.SendPropertyChanging();
					this._opuid = value;
					this.SendPropertyChanged("opuid");
					this.OnopuidChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_opname", DbType="NVarChar(50)")]
		public string opname
		{
			get
			{
				return this._opname;
			}
			set
			{
				if ((this._opname != value))
				{
					this.OnopnameChanging(value);
					this.SendPropertyChanging();
					this._opname = value;
					this.SendPropertyChanged("opname");
					this.OnopnameChanged();
				}
			}
		}
		
		public event PropertyChangingEventHandler PropertyChanging;
		
		public event PropertyChangedEventHandler PropertyChanged;
		
		protected virtual void SendPropertyChanging()
		{
			if ((this.PropertyChanging != null))
			{
				this.PropertyChanging(this, emptyChangingEventArgs);
			}
		}
		
		protected virtual void SendPropertyChanged(String propertyName)
		{
			if ((this.PropertyChanged != null))
			{
				this.PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
			}
		}
	}

	[global::System.Data.Linq.Mapping.TableAttribute(Name="dbo.purchase_session_lists")]
	public partial class purchase_session_lists : INotifyPropertyChanging, INotifyPropertyChanged
	{
		
		private static PropertyChangingEventArgs emptyChangingEventArgs = new PropertyChangingEventArgs(String.Empty);
		
		private int _id;
		
		private string _appusername;
		
		private string _appdept;
		
		private string _apptel;
		
		private string _appemail;
		
		private string _useritname;
		
		private string _useritdept;
		
		private string _reason;
		
		private string _product;
		
		private string _specs;
		
		private System.Nullable<int> _opuid;
		
		private string _opname;
		
		private string _attachment;
		
		private string _canceltext;
		
		private string _fhnote;
		
		private string _sapid;
		
    #region Extensibility Method Definitions
    partial void OnCreated();
    partial void OnidChanging(int value);
    partial void OnidChanged();
    partial void OnappusernameChanging(string value);
    partial void OnappusernameChanged();
    partial void OnappdeptChanging(string value);
    partial void OnappdeptChanged();
    partial void OnapptelChanging(string value);
    partial void OnapptelChanged();
    partial void OnappemailChanging(string value);
    partial void OnappemailChanged();
    partial void OnuseritnameChanging(string value);
    partial void OnuseritnameChanged();
    partial void OnuseritdeptChanging(string value);
    partial void OnuseritdeptChanged();
    partial void OnreasonChanging(string value);
    partial void OnreasonChanged();
    partial void OnproductChanging(string value);
    partial void OnproductChanged();
    partial void OnspecsChanging(string value);
    partial void OnspecsChanged();
    partial void OnopuidChanging(System.Nullable<int> value);
    partial void OnopuidChanged();
    partial void OnopnameChanging(string value);
    partial void OnopnameChanged();
    partial void OnattachmentChanging(string value);
    partial void OnattachmentChanged();
    partial void OncanceltextChanging(string value);
    partial void OncanceltextChanged();
    partial void OnfhnoteChanging(string value);
    partial void OnfhnoteChanged();
    partial void OnsapidChanging(string value);
    partial void OnsapidChanged();
    #endregion

		
        public purchase_session_lists() {
			OnCreated();
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_id", AutoSync=AutoSync.OnInsert, DbType="Int NOT NULL IDENTITY", IsPrimaryKey=true, IsDbGenerated=true)]
		public int id
		{
			get
			{
				return this._id;
			}
			set
			{
				if ((this._id != value))
				{
					this.OnidChanging(value);
					this.SendPropertyChanging();
					this._id = value;
					this.SendPropertyChanged("id");
					this.OnidChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_appusername", DbType="NVarChar(50)")]
		public string appusername
		{
			get
			{
				return this._appusername;
			}
			set
			{
				if ((this._appusername != value))
				{
					this.OnappusernameChanging(value);
					this.SendPropertyChanging();
					this._appusername = value;
					this.SendPropertyChanged("appusername");
					this.OnappusernameChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_appdept", DbType="NVarChar(50)")]
		public string appdept
		{
			get
			{
				return this._appdept;
			}
			set
			{
				if ((this._appdept != value))
				{
					this.OnappdeptChanging(value);
					this.SendPropertyChanging();
					this._appdept = value;
					this.SendPropertyChanged("appdept");
					this.OnappdeptChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_apptel", DbType="NVarChar(50)")]
		public string apptel
		{
			get
			{
				return this._apptel;
			}
			set
			{
				if ((this._apptel != value))
				{
					this.OnapptelChanging(value);
					this.SendPropertyChanging();
					this._apptel = value;
					this.SendPropertyChanged("apptel");
					this.OnapptelChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_appemail", DbType="Text", UpdateCheck=UpdateCheck.Never)]
		public string appemail
		{
			get
			{
				return this._appemail;
			}
			set
			{
				if ((this._appemail != value))
				{
					this.OnappemailChanging(value);
					this.SendPropertyChanging();
					this._appemail = value;
					this.SendPropertyChanged("appemail");
					this.OnappemailChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_useritname", DbType="NVarChar(50)")]
		public string useritname
		{
			get
			{
				return this._useritname;
			}
			set
			{
				if ((this._useritname != value))
				{
					this.OnuseritnameChanging(value);
					this.SendPropertyChanging();
					this._useritname = value;
					this.SendPropertyChanged("useritname");
					this.OnuseritnameChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_useritdept", DbType="NVarChar(50)")]
		public string useritdept
		{
			get
			{
				return this._useritdept;
			}
			set
			{
				if ((this._useritdept != value))
				{
					this.OnuseritdeptChanging(value);
					this.SendPropertyChanging();
					this._useritdept = value;
					this.SendPropertyChanged("useritdept");
					this.OnuseritdeptChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_reason", DbType="Text", UpdateCheck=UpdateCheck.Never)]
		public string reason
		{
			get
			{
				return this._reason;
			}
			set
			{
				if ((this._reason != value))
				{
					this.OnreasonChanging(value);
					this.SendPropertyChanging();
					this._reason = value;
					this.SendPropertyChanged("reason");
					this.OnreasonChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_product", DbType="NVarChar(1000)")]
		public string product
		{
			get
			{
				return this._product;
			}
			set
			{
				if ((this._product != value))
				{
					this.OnproductChanging(value);
					this.SendPropertyChanging();
					this._product = value;
					this.SendPropertyChanged("product");
					this.OnproductChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_specs", DbType="NVarChar(1000)")]
		public string specs
		{
			get
			{
				return this._specs;
			}
			set
			{
				if ((this._specs != value))
				{
					this.OnspecsChanging(value);
					this.SendPropertyChanging();
					this._specs = value;
					this.SendPropertyChanged("specs");
					this.OnspecsChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_opuid", DbType="Int")]
		public System.Nullable<int> opuid
		{
			get
			{
				return this._opuid;
			}
			set
			{
				if ((this._opuid != value))
				{
					this.OnopuidChanging(value);
					this.SendPropertyChanging();
					this._opuid = value;
					this.SendPropertyChanged("opuid");
					this.OnopuidChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_opname", DbType="NVarChar(100)")]
		public string opname
		{
			get
			{
				return this._opname;
			}
			set
			{
				if ((this._opname != value))
				{
					this.OnopnameChanging(value);
					this.SendPropertyChanging();
					this._opname = value;
					this.SendPropertyChanged("opname");
					this.OnopnameChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_attachment", DbType="NVarChar(1000)")]
		public string attachment
		{
			get
			{
				return this._attachment;
			}
			set
			{
				if ((this._attachment != value))
				{
					this.OnattachmentChanging(value);
					this.SendPropertyChanging();
					this._attachment = value;
					this.SendPropertyChanged("attachment");
					this.OnattachmentChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_canceltext", DbType="NVarChar(200)")]
		public string canceltext
		{
			get
			{
				return this._canceltext;
			}
			set
			{
				if ((this._canceltext != value))
				{
					this.OncanceltextChanging(value);
					this.SendPropertyChanging();
					this._canceltext = value;
					this.SendPropertyChanged("canceltext");
					this.OncanceltextChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_fhnote", DbType="NVarChar(500)")]
		public string fhnote
		{
			get
			{
				return this._fhnote;
			}
			set
			{
				if ((this._fhnote != value))
				{
					this.OnfhnoteChanging(value);
					this.SendPropertyChanging();
					this._fhnote = value;
					this.SendPropertyChanged("fhnote");
					this.OnfhnoteChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_sapid", DbType="NVarChar(50)")]
		public string sapid
		{
			get
			{
				return this._sapid;
			}
			set
			{
				if ((this._sapid != value))
				{
					this.OnsapidChanging(value);
					this.SendPropertyChanging();
					this._sapid = value;
					this.SendPropertyChanged("sapid");
					this.OnsapidChanged();
				}
			}
		}
		
		public event PropertyChangingEventHandler PropertyChanging;
		
		public event PropertyChangedEventHandler PropertyChanged;
		
		protected virtual void SendPropertyChanging()
		{
			if ((this.PropertyChanging != null))
			{
				this.PropertyChanging(this, emptyChangingEventArgs);
			}
		}
		
		protected virtual void SendPropertyChanged(String propertyName)
		{
			if ((this.PropertyChanged != null))
			{
				this.PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
			}
		}
	}

	[global::System.Data.Linq.Mapping.TableAttribute(Name="dbo.purchase_sessiondetails")]
	public partial class purchase_sessiondetails : INotifyPropertyChanging, INotifyPropertyChanged
	{
		
		private static PropertyChangingEventArgs emptyChangingEventArgs = new PropertyChangingEventArgs(String.Empty);
		
		private int _id;
		
		private System.Nullable<int> _cat1id;
		
		private string _cat1name;
		
		private System.Nullable<int> _cat2id;
		
		private string _cat2name;
		
		private System.Nullable<int> _product_id;
		
		private string _product_name;
		
		private System.Nullable<decimal> _number;
		
		private string _spec;
		
		private string _piece;
		
		private string _intro;
		
		private string _requiredate;
		
		private System.Nullable<int> _sid;
		
		private System.Nullable<decimal> _price;
		
		private string _keyuser;
		
    #region Extensibility Method Definitions
    partial void OnCreated();
    partial void OnidChanging(int value);
    partial void OnidChanged();
    partial void Oncat1idChanging(System.Nullable<int> value);
    partial void Oncat1idChanged();
    partial void Oncat1nameChanging(string value);
    partial void Oncat1nameChanged();
    partial void Oncat2idChanging(System.Nullable<int> value);
    partial void Oncat2idChanged();
    partial void Oncat2nameChanging(string value);
    partial void Oncat2nameChanged();
    partial void Onproduct_idChanging(System.Nullable<int> value);
    partial void Onproduct_idChanged();
    partial void Onproduct_nameChanging(string value);
    partial void Onproduct_nameChanged();
    partial void OnnumberChanging(System.Nullable<decimal> value);
    partial void OnnumberChanged();
    partial void OnspecChanging(string value);
    partial void OnspecChanged();
    partial void OnpieceChanging(string value);
    partial void OnpieceChanged();
    partial void OnintroChanging(string value);
    partial void OnintroChanged();
    partial void OnrequiredateChanging(string value);
    partial void OnrequiredateChanged();
    partial void OnsidChanging(System.Nullable<int> value);
    partial void OnsidChanged();
    partial void OnpriceChanging(System.Nullable<decimal> value);
    partial void OnpriceChanged();
    partial void OnkeyuserChanging(string value);
    partial void OnkeyuserChanged();
    #endregion

		
        public purchase_sessiondetails() {
			OnCreated();
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_id", AutoSync=AutoSync.OnInsert, DbType="Int NOT NULL IDENTITY", IsPrimaryKey=true, IsDbGenerated=true)]
		public int id
		{
			get
			{
				return this._id;
			}
			set
			{
				if ((this._id != value))
				{
					this.OnidChanging(value);
					this.SendPropertyChanging();
					this._id = value;
					this.SendPropertyChanged("id");
					this.OnidChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_cat1id", DbType="Int")]
		public System.Nullable<int> cat1id
		{
			get
			{
				return this._cat1id;
			}
			set
			{
				if ((this._cat1id != value))
				{
					this.Oncat1idChanging(value);
					this.SendPropertyChanging();
					this._cat1id = value;
					this.SendPropertyChanged("cat1id");
					this.Oncat1idChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_cat1name", DbType="NVarChar(200)")]
		public string cat1name
		{
			get
			{
				return this._cat1name;
			}
			set
			{
				if ((this._cat1name != value))
				{
					this.Oncat1nameChanging(value);
					this.SendPropertyChanging();
					this._cat1name = value;
					this.SendPropertyChanged("cat1name");
					this.Oncat1nameChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_cat2id", DbType="Int")]
		public System.Nullable<int> cat2id
		{
			get
			{
				return this._cat2id;
			}
			set
			{
				if ((this._cat2id != value))
				{
					this.Oncat2idChanging(value);
					this.SendPropertyChanging();
					this._cat2id = value;
					this.SendPropertyChanged("cat2id");
					this.Oncat2idChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_cat2name", DbType="NVarChar(200)")]
		public string cat2name
		{
			get
			{
				return this._cat2name;
			}
			set
			{
				if ((this._cat2name != value))
				{
					this.Oncat2nameChanging(value);
					this.SendPropertyChanging();
					this._cat2name = value;
					this.SendPropertyChanged("cat2name");
					this.Oncat2nameChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_product_id", DbType="Int")]
		public System.Nullable<int> product_id
		{
			get
			{
				return this._product_id;
			}
			set
			{
				if ((this._product_id != value))
				{
					this.Onproduct_idChanging(value);
					this.SendPropertyChanging();
					this._product_id = value;
					this.SendPropertyChanged("product_id");
					this.Onproduct_idChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_product_name", DbType="NVarChar(50)")]
		public string product_name
		{
			get
			{
				return this._product_name;
			}
			set
			{
				if ((this._product_name != value))
				{
					this.Onproduct_nameChanging(value);
					this.SendPropertyChanging();
					this._product_name = value;
					this.SendPropertyChanged("product_name");
					this.Onproduct_nameChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_number", DbType="Decimal(18,2)")]
		public System.Nullable<decimal> number
		{
			get
			{
				return this._number;
			}
			set
			{
				if ((this._number != value))
				{
					this.OnnumberChanging(value);
					this.SendPropertyChanging();
					this._number = value;
					this.SendPropertyChanged("number");
					this.OnnumberChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_spec", DbType="NVarChar(50)")]
		public string spec
		{
			get
			{
				return this._spec;
			}
			set
			{
				if ((this._spec != value))
				{
					this.OnspecChanging(value);
					this.SendPropertyChanging();
					this._spec = value;
					this.SendPropertyChanged("spec");
					this.OnspecChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_piece", DbType="NVarChar(50)")]
		public string piece
		{
			get
			{
				return this._piece;
			}
			set
			{
				if ((this._piece != value))
				{
					this.OnpieceChanging(value);
					this.SendPropertyChanging();
					this._piece = value;
					this.SendPropertyChanged("piece");
					this.OnpieceChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_intro", DbType="NVarChar(500)")]
		public string intro
		{
			get
			{
				return this._intro;
			}
			set
			{
				if ((this._intro != value))
				{
					this.OnintroChanging(value);
					this.SendPropertyChanging();
					this._intro = value;
					this.SendPropertyChanged("intro");
					this.OnintroChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_requiredate", DbType="NVarChar(50)")]
		public string requiredate
		{
			get
			{
				return this._requiredate;
			}
			set
			{
				if ((this._requiredate != value))
				{
					this.OnrequiredateChanging(value);
					this.SendPropertyChanging();
					this._requiredate = value;
					this.SendPropertyChanged("requiredate");
					this.OnrequiredateChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_sid", DbType="Int")]
		public System.Nullable<int> sid
		{
			get
			{
				return this._sid;
			}
			set
			{
				if ((this._sid != value))
				{
					this.OnsidChanging(value);
					this.SendPropertyChanging();
					this._sid = value;
					this.SendPropertyChanged("sid");
					this.OnsidChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_price", DbType="Decimal(18,2)")]
		public System.Nullable<decimal> price
		{
			get
			{
				return this._price;
			}
			set
			{
				if ((this._price != value))
				{
					this.OnpriceChanging(value);
					this.SendPropertyChanging();
					this._price = value;
					this.SendPropertyChanged("price");
					this.OnpriceChanged();
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_keyuser", DbType="NVarChar(50)")]
		public string keyuser
		{
			get
			{
				return this._keyuser;
			}
			set
			{
				if ((this._keyuser != value))
				{
					this.OnkeyuserChanging(value);
					this.SendPropertyChanging();
					this._keyuser = value;
					this.SendPropertyChanged("keyuser");
					this.OnkeyuserChanged();
				}
			}
		}
		
		public event PropertyChangingEventHandler PropertyChanging;
		
		public event PropertyChangedEventHandler PropertyChanged;
		
		protected virtual void SendPropertyChanging()
		{
			if ((this.PropertyChanging != null))
			{
				this.PropertyChanging(this, emptyChangingEventArgs);
			}
		}
		
		protected virtual void SendPropertyChanged(String propertyName)
		{
			if ((this.PropertyChanged != null))
			{
				this.PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
			}
		}
	}
}
#pragma warning restore 1591
