/*
 * Maps three asset tables onto LINQ to SQL entity classes and declares a DataContext that opens
 * the database and hands out typed tables. Each entity keeps one private field per column, and the
 * Storage setting on each ColumnAttribute names that field so LINQ to SQL reads and writes it
 * directly when it loads rows, without going through the setters. Every public setter checks
 * whether the value differs, then raises PropertyChanging, assigns the field, and raises
 * PropertyChanged with the property name. The context's change tracker depends on this order: it
 * copies the original values before an edit and finds modified rows at SubmitChanges. The
 * context's named table properties are for four other types, not the three asset classes here;
 * those stay reachable through GetTable<T>() because the shared attribute mapping source reads
 * their attributes.
 */
using System;
using System.Data.Linq;
using System.Data.Linq.Mapping;
using System.Data;
using System.Linq.Expressions;
using System.ComponentModel;

namespace helpdesk.Code.LingDB
{
	/// <summary>
	/// Row type for dbo.helpdesk_asset_ck_details. The parameterless constructor is what LINQ to
	/// SQL uses to materialize rows, and it sets nothing, so a new instance starts with null in
	/// every string and nullable column until assigned.
	/// </summary>
	[global::System.Data.Linq.Mapping.TableAttribute(Name="dbo.helpdesk_asset_ck_details")]
	public class helpdesk_asset_ck_details : INotifyPropertyChanging, INotifyPropertyChanged
	{
		
		/// <summary>
		/// Built once per class and reused for every PropertyChanging raise on every instance, so
		/// no allocation happens per set. Unlike SendPropertyChanged, which builds new args
		/// carrying the property name, these args do not identify which property is about to
		/// change.
		/// </summary>
		private static PropertyChangingEventArgs emptyChangingEventArgs = new PropertyChangingEventArgs(String.Empty);
		
		private System.Guid _guid2;
		
		private System.Nullable<int> _proid;
		
		private string _proname;
		
		private string _procode;
		
		private System.Nullable<decimal> _num;
		
		private string _spec;
		
		private string _unit;
		
		private string _intro;
		
		private System.Nullable<int> _sid;
		
		private string _keyuser;
		
		private string _usetype;
		
		private string _amount;
		
		private string _purchasedate;
		public helpdesk_asset_ck_details()
		{
		}
		
		/// <summary>
		/// The database generates this key (IsDbGenerated), so LINQ to SQL leaves it out of the
		/// INSERT. It is also the identity the context tracks the object by, so changing it on an
		/// entity the context is tracking is rejected at SubmitChanges rather than saved as an
		/// update.
		/// </summary>
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_guid2", DbType="UniqueIdentifier NOT NULL", IsPrimaryKey=true, IsDbGenerated=true)]
		public System.Guid guid2
		{
			get
			{
				return this._guid2;
			}
			set
			{
				// Guid comparison is by value, so assigning the key it already holds raises no
				// events and leaves the entity unmodified in the tracker.
				if ((this._guid2 != value))
				{
					// Changing must fire before the field is overwritten so that a subscribed
					// change tracker can copy the current values as the originals. If the
					// assignment came first, the tracker would record the new value as the
					// original and the edit would not be detected.
					this.SendPropertyChanging();
					this._guid2 = value;
					this.SendPropertyChanged("guid2");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_proid", DbType="Int")]
		public System.Nullable<int> proid
		{
			get
			{
				return this._proid;
			}
			set
			{
				// The lifted != on int? treats two nulls as equal. For example, null to 3 raises
				// both events, 3 to 3 raises none, and null to null raises none.
				if ((this._proid != value))
				{
					this.SendPropertyChanging();
					this._proid = value;
					this.SendPropertyChanged("proid");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_proname", DbType="NVarChar(50)")]
		public string proname
		{
			get
			{
				return this._proname;
			}
			set
			{
				if ((this._proname != value))
				{
					this.SendPropertyChanging();
					this._proname = value;
					this.SendPropertyChanged("proname");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_procode", DbType="NVarChar(50)")]
		public string procode
		{
			get
			{
				return this._procode;
			}
			set
			{
				if ((this._procode != value))
				{
					this.SendPropertyChanging();
					this._procode = value;
					this.SendPropertyChanged("procode");
				}
			}
		}
		
		/// <summary>
		/// Maps to Decimal(18,2), which means up to 16 digits before the point and two after it.
		/// </summary>
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_num", DbType="Decimal(18,2)")]
		public System.Nullable<decimal> num
		{
			get
			{
				return this._num;
			}
			set
			{
				// Decimal equality is numeric and ignores scale, so changing 1.0m to 1.00m counts
				// as no change: no events fire, and the stored value keeps its old scale.
				if ((this._num != value))
				{
					this.SendPropertyChanging();
					this._num = value;
					this.SendPropertyChanged("num");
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
					this.SendPropertyChanging();
					this._spec = value;
					this.SendPropertyChanged("spec");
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
					this.SendPropertyChanging();
					this._unit = value;
					this.SendPropertyChanged("unit");
				}
			}
		}
		
		/// <summary>
		/// The 500-character limit is enforced by the database when changes are submitted, not by
		/// this setter, which accepts a string of any length.
		/// </summary>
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
					this.SendPropertyChanging();
					this._intro = value;
					this.SendPropertyChanged("intro");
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
					this.SendPropertyChanging();
					this._sid = value;
					this.SendPropertyChanged("sid");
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
					this.SendPropertyChanging();
					this._keyuser = value;
					this.SendPropertyChanged("keyuser");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_usetype", DbType="NVarChar(100)")]
		public string usetype
		{
			get
			{
				return this._usetype;
			}
			set
			{
				if ((this._usetype != value))
				{
					this.SendPropertyChanging();
					this._usetype = value;
					this.SendPropertyChanged("usetype");
				}
			}
		}
		
		/// <summary>
		/// Stored as text, so this class does no numeric parsing or validation. Database ordering
		/// on this column is by string order, so "10" sorts before "9".
		/// </summary>
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_amount", DbType="NVarChar(100)")]
		public string amount
		{
			get
			{
				return this._amount;
			}
			set
			{
				if ((this._amount != value))
				{
					this.SendPropertyChanging();
					this._amount = value;
					this.SendPropertyChanged("amount");
				}
			}
		}
		
		/// <summary>
		/// Also held as text rather than as a date column, so any date format the caller writes is
		/// stored unchanged and compared as a string in queries.
		/// </summary>
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_purchasedate", DbType="NVarChar(100)")]
		public string purchasedate
		{
			get
			{
				return this._purchasedate;
			}
			set
			{
				if ((this._purchasedate != value))
				{
					this.SendPropertyChanging();
					this._purchasedate = value;
					this.SendPropertyChanged("purchasedate");
				}
			}
		}
		
		/// <summary>
		/// The change tracker subscribes here. With no subscriber, such as an object created with
		/// new and never attached, SendPropertyChanging does nothing.
		/// </summary>
		public event PropertyChangingEventHandler PropertyChanging;
		
		public event PropertyChangedEventHandler PropertyChanged;
		
		/// <summary>
		/// Virtual, so a subclass can intercept every pre-change notification. Each setter calls it
		/// only after its inequality check has passed.
		/// </summary>
		protected virtual void SendPropertyChanging()
		{
			if ((this.PropertyChanging != null))
			{
				this.PropertyChanging(this, emptyChangingEventArgs);
			}
		}
		
		/// <summary>
		/// Builds fresh args carrying the property name given by the setter. A name that does not
		/// match the property would still be raised as given.
		/// </summary>
		protected virtual void SendPropertyChanged(String propertyName)
		{
			if ((this.PropertyChanged != null))
			{
				this.PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
			}
		}
	}
	
	/// <summary>
	/// Row type for dbo.helpdesk_asset_pj. It follows the same setter and notification pattern as
	/// the class above, but it has an integer identity key and several nullable DateTime columns.
	/// </summary>
	[global::System.Data.Linq.Mapping.TableAttribute(Name="dbo.helpdesk_asset_pj")]
	public class helpdesk_asset_pj : INotifyPropertyChanging, INotifyPropertyChanged
	{
		
		private static PropertyChangingEventArgs emptyChangingEventArgs = new PropertyChangingEventArgs(String.Empty);
		
		private int _id;
		
		private string _assetname;
		
		private string _assettag;
		
		private string _serial;
		
		private string _types;
		
		private string _enduser;
		
		private string _displayname;
		
		private string _staffcode;
		
		private string _dept;
		
		private string _storeplace;
		
		private string _belongto;
		
		private System.Nullable<int> _pcid;
		
		private string _pcassettag;
		
		private string _usestatus;
		
		private System.Nullable<System.DateTime> _buydate;
		
		private System.Nullable<System.DateTime> _expiredate;
		
		private string _supplyname;
		
		private string _note;
		
		private string _lastopusername;
		
		private string _opusername;
		
		private System.Nullable<System.DateTime> _lastopdate;
		
		private System.Nullable<System.DateTime> _opdate;
		
		private string _attachments;
		
		private string _discardreason;
		
		private System.Nullable<System.DateTime> _discarddate;
		
		private string _money;
		public helpdesk_asset_pj()
		{
		}
		
		/// <summary>
		/// The identity is assigned by the database. AutoSync.OnInsert makes LINQ to SQL read the
		/// generated value back after the INSERT in SubmitChanges. For example, id is 0 on a new
		/// object and holds the new row's number, such as 57, once the submit has succeeded.
		/// </summary>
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
					this.SendPropertyChanging();
					this._id = value;
					this.SendPropertyChanged("id");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_assetname", DbType="NVarChar(50)")]
		public string assetname
		{
			get
			{
				return this._assetname;
			}
			set
			{
				if ((this._assetname != value))
				{
					this.SendPropertyChanging();
					this._assetname = value;
					this.SendPropertyChanged("assetname");
				}
			}
		}
		
		/// <summary>
		/// Allows 200 characters, while pcassettag below allows 150. Longer text passes the setter
		/// and fails only when it is submitted.
		/// </summary>
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_assettag", DbType="NVarChar(200)")]
		public string assettag
		{
			get
			{
				return this._assettag;
			}
			set
			{
				if ((this._assettag != value))
				{
					this.SendPropertyChanging();
					this._assettag = value;
					this.SendPropertyChanged("assettag");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_serial", DbType="NVarChar(50)")]
		public string serial
		{
			get
			{
				return this._serial;
			}
			set
			{
				if ((this._serial != value))
				{
					this.SendPropertyChanging();
					this._serial = value;
					this.SendPropertyChanged("serial");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_types", DbType="NVarChar(50)")]
		public string types
		{
			get
			{
				return this._types;
			}
			set
			{
				if ((this._types != value))
				{
					this.SendPropertyChanging();
					this._types = value;
					this.SendPropertyChanged("types");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_enduser", DbType="NVarChar(50)")]
		public string enduser
		{
			get
			{
				return this._enduser;
			}
			set
			{
				if ((this._enduser != value))
				{
					this.SendPropertyChanging();
					this._enduser = value;
					this.SendPropertyChanged("enduser");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_displayname", DbType="NVarChar(50)")]
		public string displayname
		{
			get
			{
				return this._displayname;
			}
			set
			{
				if ((this._displayname != value))
				{
					this.SendPropertyChanging();
					this._displayname = value;
					this.SendPropertyChanged("displayname");
				}
			}
		}
		
		/// <summary>
		/// In this table staffcode allows 100 characters and displayname 50.
		/// helpdesk_asset_software reverses these limits, so copying values from one type to the
		/// other can exceed the target column.
		/// </summary>
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_staffcode", DbType="NVarChar(100)")]
		public string staffcode
		{
			get
			{
				return this._staffcode;
			}
			set
			{
				if ((this._staffcode != value))
				{
					this.SendPropertyChanging();
					this._staffcode = value;
					this.SendPropertyChanged("staffcode");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_dept", DbType="NVarChar(50)")]
		public string dept
		{
			get
			{
				return this._dept;
			}
			set
			{
				if ((this._dept != value))
				{
					this.SendPropertyChanging();
					this._dept = value;
					this.SendPropertyChanged("dept");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_storeplace", DbType="NVarChar(50)")]
		public string storeplace
		{
			get
			{
				return this._storeplace;
			}
			set
			{
				if ((this._storeplace != value))
				{
					this.SendPropertyChanging();
					this._storeplace = value;
					this.SendPropertyChanged("storeplace");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_belongto", DbType="NVarChar(50)")]
		public string belongto
		{
			get
			{
				return this._belongto;
			}
			set
			{
				if ((this._belongto != value))
				{
					this.SendPropertyChanging();
					this._belongto = value;
					this.SendPropertyChanged("belongto");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_pcid", DbType="Int")]
		public System.Nullable<int> pcid
		{
			get
			{
				return this._pcid;
			}
			set
			{
				// Same lifted comparison as other int? columns: moving between null and a number
				// always raises both events.
				if ((this._pcid != value))
				{
					this.SendPropertyChanging();
					this._pcid = value;
					this.SendPropertyChanged("pcid");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_pcassettag", DbType="NVarChar(150)")]
		public string pcassettag
		{
			get
			{
				return this._pcassettag;
			}
			set
			{
				if ((this._pcassettag != value))
				{
					this.SendPropertyChanging();
					this._pcassettag = value;
					this.SendPropertyChanged("pcassettag");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_usestatus", DbType="NVarChar(50)")]
		public string usestatus
		{
			get
			{
				return this._usestatus;
			}
			set
			{
				if ((this._usestatus != value))
				{
					this.SendPropertyChanging();
					this._usestatus = value;
					this.SendPropertyChanged("usestatus");
				}
			}
		}
		
		/// <summary>
		/// DateTime equality compares ticks only and ignores Kind. A value with the same ticks but
		/// a different Kind therefore counts as no change and is not re-saved.
		/// </summary>
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_buydate", DbType="DateTime")]
		public System.Nullable<System.DateTime> buydate
		{
			get
			{
				return this._buydate;
			}
			set
			{
				if ((this._buydate != value))
				{
					this.SendPropertyChanging();
					this._buydate = value;
					this.SendPropertyChanged("buydate");
				}
			}
		}
		
		/// <summary>
		/// SQL datetime covers a narrower range than DateTime. default(DateTime) assigned here
		/// passes the setter but is rejected when the change is submitted.
		/// </summary>
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_expiredate", DbType="DateTime")]
		public System.Nullable<System.DateTime> expiredate
		{
			get
			{
				return this._expiredate;
			}
			set
			{
				if ((this._expiredate != value))
				{
					this.SendPropertyChanging();
					this._expiredate = value;
					this.SendPropertyChanged("expiredate");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_supplyname", DbType="NVarChar(50)")]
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
					this.SendPropertyChanging();
					this._supplyname = value;
					this.SendPropertyChanged("supplyname");
				}
			}
		}
		
		/// <summary>
		/// At 3000 characters this is much wider than the 500-character note column in
		/// helpdesk_asset_software, so a note copied across may not fit.
		/// </summary>
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_note", DbType="NVarChar(3000)")]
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
					this.SendPropertyChanging();
					this._note = value;
					this.SendPropertyChanged("note");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_lastopusername", DbType="NVarChar(50)")]
		public string lastopusername
		{
			get
			{
				return this._lastopusername;
			}
			set
			{
				if ((this._lastopusername != value))
				{
					this.SendPropertyChanging();
					this._lastopusername = value;
					this.SendPropertyChanged("lastopusername");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_opusername", DbType="NVarChar(50)")]
		public string opusername
		{
			get
			{
				return this._opusername;
			}
			set
			{
				if ((this._opusername != value))
				{
					this.SendPropertyChanging();
					this._opusername = value;
					this.SendPropertyChanged("opusername");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_lastopdate", DbType="DateTime")]
		public System.Nullable<System.DateTime> lastopdate
		{
			get
			{
				return this._lastopdate;
			}
			set
			{
				if ((this._lastopdate != value))
				{
					this.SendPropertyChanging();
					this._lastopdate = value;
					this.SendPropertyChanged("lastopdate");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_opdate", DbType="DateTime")]
		public System.Nullable<System.DateTime> opdate
		{
			get
			{
				return this._opdate;
			}
			set
			{
				if ((this._opdate != value))
				{
					this.SendPropertyChanging();
					this._opdate = value;
					this.SendPropertyChanged("opdate");
				}
			}
		}
		
		/// <summary>
		/// Up to 2000 characters, matching the attachments column in helpdesk_asset_software.
		/// </summary>
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_attachments", DbType="NVarChar(2000)")]
		public string attachments
		{
			get
			{
				return this._attachments;
			}
			set
			{
				if ((this._attachments != value))
				{
					this.SendPropertyChanging();
					this._attachments = value;
					this.SendPropertyChanged("attachments");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_discardreason", DbType="NVarChar(500)")]
		public string discardreason
		{
			get
			{
				return this._discardreason;
			}
			set
			{
				if ((this._discardreason != value))
				{
					this.SendPropertyChanging();
					this._discardreason = value;
					this.SendPropertyChanged("discardreason");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_discarddate", DbType="DateTime")]
		public System.Nullable<System.DateTime> discarddate
		{
			get
			{
				return this._discarddate;
			}
			set
			{
				if ((this._discarddate != value))
				{
					this.SendPropertyChanging();
					this._discarddate = value;
					this.SendPropertyChanged("discarddate");
				}
			}
		}
		
		/// <summary>
		/// Another amount kept as text, so it gets the same string ordering and lack of parsing as
		/// amount in helpdesk_asset_ck_details.
		/// </summary>
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_money", DbType="NVarChar(50)")]
		public string money
		{
			get
			{
				return this._money;
			}
			set
			{
				if ((this._money != value))
				{
					this.SendPropertyChanging();
					this._money = value;
					this.SendPropertyChanged("money");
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
		
		/// <summary>
		/// Like the other two entity classes, this type raises change notifications only for
		/// properties whose value actually changed.
		/// </summary>
		protected virtual void SendPropertyChanged(String propertyName)
		{
			if ((this.PropertyChanged != null))
			{
				this.PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
			}
		}
	}
	
	/// <summary>
	/// Row type for dbo.helpdesk_asset_software. Several column names match helpdesk_asset_pj, but
	/// some of their lengths differ, as noted on the affected properties.
	/// </summary>
	[global::System.Data.Linq.Mapping.TableAttribute(Name="dbo.helpdesk_asset_software")]
	public class helpdesk_asset_software : INotifyPropertyChanging, INotifyPropertyChanged
	{
		
		private static PropertyChangingEventArgs emptyChangingEventArgs = new PropertyChangingEventArgs(String.Empty);
		
		private int _id;
		
		private string _softwarename;
		
		private string _supplyname;
		
		private string _serial;
		
		private string _types;
		
		private string _belongto;
		
		private string _enduser;
		
		private string _displayname;
		
		private string _staffcode;
		
		private string _dept;
		
		private string _version;
		
		private string _limitedusers;
		
		private System.Nullable<System.DateTime> _buydate;
		
		private System.Nullable<System.DateTime> _expiredate;
		
		private string _contactname;
		
		private string _contacttel;
		
		private string _money;
		
		private string _lng;
		
		private string _os;
		
		private string _db;
		
		private string _note;
		
		private string _attachments;
		public helpdesk_asset_software()
		{
		}
		
		/// <summary>
		/// Same identity handling as helpdesk_asset_pj.id: the value is 0 until SubmitChanges
		/// inserts the row, and the generated number is then synced back.
		/// </summary>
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
					this.SendPropertyChanging();
					this._id = value;
					this.SendPropertyChanged("id");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_softwarename", DbType="NVarChar(50)")]
		public string softwarename
		{
			get
			{
				return this._softwarename;
			}
			set
			{
				if ((this._softwarename != value))
				{
					this.SendPropertyChanging();
					this._softwarename = value;
					this.SendPropertyChanged("softwarename");
				}
			}
		}
		
		/// <summary>
		/// Allows 200 characters here against 50 for supplyname in helpdesk_asset_pj.
		/// </summary>
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_supplyname", DbType="NVarChar(200)")]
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
					this.SendPropertyChanging();
					this._supplyname = value;
					this.SendPropertyChanged("supplyname");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_serial", DbType="NVarChar(50)")]
		public string serial
		{
			get
			{
				return this._serial;
			}
			set
			{
				if ((this._serial != value))
				{
					this.SendPropertyChanging();
					this._serial = value;
					this.SendPropertyChanged("serial");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_types", DbType="NVarChar(50)")]
		public string types
		{
			get
			{
				return this._types;
			}
			set
			{
				if ((this._types != value))
				{
					this.SendPropertyChanging();
					this._types = value;
					this.SendPropertyChanged("types");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_belongto", DbType="NVarChar(50)")]
		public string belongto
		{
			get
			{
				return this._belongto;
			}
			set
			{
				if ((this._belongto != value))
				{
					this.SendPropertyChanging();
					this._belongto = value;
					this.SendPropertyChanged("belongto");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_enduser", DbType="NVarChar(50)")]
		public string enduser
		{
			get
			{
				return this._enduser;
			}
			set
			{
				if ((this._enduser != value))
				{
					this.SendPropertyChanging();
					this._enduser = value;
					this.SendPropertyChanged("enduser");
				}
			}
		}
		
		/// <summary>
		/// displayname allows 100 characters here and staffcode 50, the reverse of
		/// helpdesk_asset_pj, so a 60-character displayname fits here but not there.
		/// </summary>
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_displayname", DbType="NVarChar(100)")]
		public string displayname
		{
			get
			{
				return this._displayname;
			}
			set
			{
				if ((this._displayname != value))
				{
					this.SendPropertyChanging();
					this._displayname = value;
					this.SendPropertyChanged("displayname");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_staffcode", DbType="NVarChar(50)")]
		public string staffcode
		{
			get
			{
				return this._staffcode;
			}
			set
			{
				if ((this._staffcode != value))
				{
					this.SendPropertyChanging();
					this._staffcode = value;
					this.SendPropertyChanged("staffcode");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_dept", DbType="NVarChar(50)")]
		public string dept
		{
			get
			{
				return this._dept;
			}
			set
			{
				if ((this._dept != value))
				{
					this.SendPropertyChanging();
					this._dept = value;
					this.SendPropertyChanged("dept");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_version", DbType="NVarChar(50)")]
		public string version
		{
			get
			{
				return this._version;
			}
			set
			{
				if ((this._version != value))
				{
					this.SendPropertyChanging();
					this._version = value;
					this.SendPropertyChanged("version");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_limitedusers", DbType="NVarChar(50)")]
		public string limitedusers
		{
			get
			{
				return this._limitedusers;
			}
			set
			{
				if ((this._limitedusers != value))
				{
					this.SendPropertyChanging();
					this._limitedusers = value;
					this.SendPropertyChanged("limitedusers");
				}
			}
		}
		
		/// <summary>
		/// Nullable date with the same tick-only equality and SQL datetime range as the date
		/// columns of helpdesk_asset_pj.
		/// </summary>
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_buydate", DbType="DateTime")]
		public System.Nullable<System.DateTime> buydate
		{
			get
			{
				return this._buydate;
			}
			set
			{
				if ((this._buydate != value))
				{
					this.SendPropertyChanging();
					this._buydate = value;
					this.SendPropertyChanged("buydate");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_expiredate", DbType="DateTime")]
		public System.Nullable<System.DateTime> expiredate
		{
			get
			{
				return this._expiredate;
			}
			set
			{
				if ((this._expiredate != value))
				{
					this.SendPropertyChanging();
					this._expiredate = value;
					this.SendPropertyChanged("expiredate");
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
					this.SendPropertyChanging();
					this._contactname = value;
					this.SendPropertyChanged("contactname");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_contacttel", DbType="NVarChar(50)")]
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
					this.SendPropertyChanging();
					this._contacttel = value;
					this.SendPropertyChanged("contacttel");
				}
			}
		}
		
		/// <summary>
		/// Held as text, so it is not summed or compared numerically by the database without a
		/// conversion.
		/// </summary>
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_money", DbType="NVarChar(50)")]
		public string money
		{
			get
			{
				return this._money;
			}
			set
			{
				if ((this._money != value))
				{
					this.SendPropertyChanging();
					this._money = value;
					this.SendPropertyChanged("money");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_lng", DbType="NVarChar(500)")]
		public string lng
		{
			get
			{
				return this._lng;
			}
			set
			{
				if ((this._lng != value))
				{
					this.SendPropertyChanging();
					this._lng = value;
					this.SendPropertyChanged("lng");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_os", DbType="NVarChar(500)")]
		public string os
		{
			get
			{
				return this._os;
			}
			set
			{
				if ((this._os != value))
				{
					this.SendPropertyChanging();
					this._os = value;
					this.SendPropertyChanged("os");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_db", DbType="NVarChar(500)")]
		public string db
		{
			get
			{
				return this._db;
			}
			set
			{
				if ((this._db != value))
				{
					this.SendPropertyChanging();
					this._db = value;
					this.SendPropertyChanged("db");
				}
			}
		}
		
		/// <summary>
		/// Only 500 characters here, compared with 3000 in helpdesk_asset_pj.
		/// </summary>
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
					this.SendPropertyChanging();
					this._note = value;
					this.SendPropertyChanged("note");
				}
			}
		}
		
		[global::System.Data.Linq.Mapping.ColumnAttribute(Storage="_attachments", DbType="NVarChar(2000)")]
		public string attachments
		{
			get
			{
				return this._attachments;
			}
			set
			{
				if ((this._attachments != value))
				{
					this.SendPropertyChanging();
					this._attachments = value;
					this.SendPropertyChanged("attachments");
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
		
		/// <summary>
		/// A new PropertyChangedEventArgs is allocated on each raise that has a subscriber.
		/// </summary>
		protected virtual void SendPropertyChanged(String propertyName)
		{
			if ((this.PropertyChanged != null))
			{
				this.PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
			}
		}
	}

    /// <summary>
    /// Context for the database named in DatabaseAttribute. That name is used only when the
    /// connection itself does not choose a database.
    /// </summary>
    [global::System.Data.Linq.Mapping.DatabaseAttribute(Name = "helpdesk_enterprise")]
    public class PurchaseDataClassesDataContext : System.Data.Linq.DataContext
	{
		/// <summary>
		/// AttributeMappingSource builds the mapping model from the entity attributes once and
		/// caches it. Sharing this static instance means every context built without an explicit
		/// source reuses that model instead of rebuilding it.
		/// </summary>
		private static System.Data.Linq.Mapping.MappingSource mappingSource = new AttributeMappingSource();
		/// <summary>
		/// Reads the connection string from configuration. If no entry with that name exists, the
		/// indexer yields null, and the constructor fails with a NullReferenceException before any
		/// query runs.
		/// </summary>
		public PurchaseDataClassesDataContext() : 
				base(global::System.Configuration.ConfigurationManager.ConnectionStrings["helpdesk_enterpriseConnectionString"].ConnectionString, mappingSource)
		{
		}
		
		/// <summary>
		/// Takes a raw connection string but still uses the shared static mapping source.
		/// </summary>
		public PurchaseDataClassesDataContext(string connection) : 
				base(connection, mappingSource)
		{
		}
		
		/// <summary>
		/// Runs over a connection object the caller supplies, again with the shared mapping source.
		/// </summary>
		public PurchaseDataClassesDataContext(System.Data.IDbConnection connection) : 
				base(connection, mappingSource)
		{
		}
		
		/// <summary>
		/// The mappingSource parameter hides the static field, so the source passed in is the one
		/// used and the shared cache is bypassed.
		/// </summary>
		public PurchaseDataClassesDataContext(string connection, System.Data.Linq.Mapping.MappingSource mappingSource) : 
				base(connection, mappingSource)
		{
		}
		
		public PurchaseDataClassesDataContext(System.Data.IDbConnection connection, System.Data.Linq.Mapping.MappingSource mappingSource) : 
				base(connection, mappingSource)
		{
		}
		
        /// <summary>
        /// GetTable&lt;T&gt;() returns the context's cached table for the type. Repeated reads of
        /// this property therefore share one table and one set of tracked objects.
        /// </summary>
        public System.Data.Linq.Table<helpdesk_purchase_supply> helpdesk_purchase_supply
		{
			get
			{
                return this.GetTable<helpdesk_purchase_supply>();
			}
		}
		
        public System.Data.Linq.Table<helpdesk_purchase_pro> helpdesk_purchase_pro
		{
			get
			{
                return this.GetTable<helpdesk_purchase_pro>();
			}
		}
		
        /// <summary>
        /// Each access goes through GetTable&lt;T&gt;(), so new objects added here are inserted by
        /// the same SubmitChanges call as changes made through the other tables of this context.
        /// </summary>
        public System.Data.Linq.Table<purchase_session_lists> purchase_session_lists
        {
			get
			{
                return this.GetTable<purchase_session_lists>();
			}
		}
		
        /// <summary>
        /// Like the other properties, this returns the cached table, so objects read from
        /// purchase_sessiondetails are tracked by this context instance only.
        /// </summary>
        public System.Data.Linq.Table<purchase_sessiondetails> purchase_sessiondetails
		{
			get
			{
                return this.GetTable<purchase_sessiondetails>();
			}
		}
	}
}
