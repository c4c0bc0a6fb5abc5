/*
 * Supplies property-grid support that shows and edits values with text looked up in
 * GlobalizedDictionary. Enum values are translated item by item for display. A drop-down editor
 * picks a checked list or a plain list depending on whether the property carries FlagsAttribute.
 * Expandable objects get their child properties from the dictionary by runtime type.
 * CustomizePropertyDescriptor.Create builds a property with localized category, display name and
 * description attributes, and can hand its get, set and visibility calls to an object created from
 * the supplied type.
 */
namespace MiviTro.Serialize
{
	using System;
	using System.Windows.Forms;
	using System.Windows.Forms.Design;
	using System.Reflection;
	using System.ComponentModel;
	using System.Security.Permissions;

	
	/// <summary>
	/// Pairs an integer value with a caption, so a list control displays translated text while
	/// value keeps the number.
	/// </summary>
	internal class FlagCheckedListBoxItem
	{
		Type EnumType;
		public int value;
		string caption;


		public FlagCheckedListBoxItem(int v, string c, Type enumType)
		{
			value=v;
			caption=c;
			EnumType=enumType;
		}

		public override string ToString()
		{
			// The caption is the lookup key, together with EnumType, so the same caption can
			// translate differently for different enums.
			return GlobalizedDictionary.Dictionary.GetEnumValueName(EnumType,caption);
		}
	}

	///<summary>
	/// This class provides the companion editor for enums. For enums marked as [Flags()] the editor
	/// displays a popup checked listbox of the enumeration's flags; for other enums it displays
	/// a popup listbox of the enumeration's values.
	///</summary>
	public class FlagEnumUIEditor : System.Drawing.Design.UITypeEditor
	{
		
		public FlagEnumUIEditor()
		{

		}

		public override bool IsDropDownResizable
		{
			get
			{
				return true;
			}
		}

		///<summary>Implementation of the UITypeEditor method to return a modified value
		/// based on the return value of the popup list box.</summary>
		public override Object EditValue(ITypeDescriptorContext context, IServiceProvider provider, Object value)
		{
			// Without a context instance or a provider there is nothing to edit, and null is
			// returned below.
			if ((context!=null) && (context.Instance!=null) &&(provider!=null))
			{
				IWindowsFormsEditorService edSvc = (IWindowsFormsEditorService) provider.GetService(typeof (IWindowsFormsEditorService));
				if (edSvc != null)
				{
					IEnumDropDownControl listDropDowm=null;

					// Checks the descriptor's attribute collection for FlagsAttribute to choose a
					// multi-choice checked list; any other enum gets a single-choice list.
					if (context.PropertyDescriptor.Attributes.Contains(new FlagsAttribute()))
					{
						listDropDowm = new FlagCheckedListBox();
					}
					else
					{
						listDropDowm = new EnumListBox();
					}

					// The control receives the current value, the enum type and the editor service
					// before DropDownControl, which blocks until the drop-down closes.
					listDropDowm.SetEnumValue(value,context.PropertyDescriptor.PropertyType);
					listDropDowm.SetWindowServiceProvider(edSvc);

					edSvc.DropDownControl(listDropDowm as Control);

					// EnumValue is read after the drop-down closes and before Dispose, so the
					// chosen value comes from a live control.
					Enum retVal=listDropDowm.EnumValue;
					listDropDowm.Dispose();

					return retVal;
				}
			}

			return null;
		}

		///<summary>Overrides the base method to indicate this method uses the DropDown editor style.</summary>
		public override System.Drawing.Design.UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext context)
		{
			return (System.Drawing.Design.UITypeEditorEditStyle.DropDown);
		}
	}

	/// <summary>
	/// Translates an enum's default string form part by part, so flag combinations are localized
	/// item by item.
	/// </summary>
	public class EnumTypeConverter : TypeConverter  
	{
		public override object ConvertTo(ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value, Type destinationType) 
		{
			object res=base.ConvertTo (context, culture, value, destinationType);
			// A null context, a non-enum property or a target other than string returns the base
			// conversion unchanged.
			if (context==null || !context.PropertyDescriptor.PropertyType.IsEnum || !destinationType.Equals(typeof(string)) )
				return res;

			// For example, a base result of "Bold, Italic" splits into "Bold" and " Italic". Each
			// part is trimmed, translated and rejoined with ", ".
			string[] prop_array=res.ToString().Split(',');

			string ret="";
			for(int y=0;y<prop_array.Length;y++)
			{
				string item=prop_array[y].Trim();
                item = GlobalizedDictionary.Dictionary.GetEnumValueName(context.PropertyDescriptor.PropertyType, item);
				// The separator goes only before the second and later items, so the result has no
				// leading comma.
				if (y>0)
					ret+=", ";
				ret+=item;
			}
			
			return ret;
		}
	}

		[PermissionSet(SecurityAction.Assert,Name="FullTrust")]
		[System.Security.Permissions.UIPermissionAttribute(SecurityAction.Assert, Window=System.Security.Permissions.UIPermissionWindow.AllWindows)]
		public class vdBaseObjectExpandableObjectConverter : ExpandableObjectConverter
	{
		public static bool IsPropertiesReadOnly;

		public override bool GetPropertiesSupported(ITypeDescriptorContext context)
		{
			return base.GetPropertiesSupported (context);
		}

		/// <summary>
		/// Child properties are looked up by the value's runtime type, so a derived object shows
		/// its own property set.
		/// </summary>
		public override PropertyDescriptorCollection GetProperties(ITypeDescriptorContext context, object value, Attribute[] attributes) 
		{
			return GlobalizedDictionary.Dictionary.GetProperties (context, value.GetType());
		}
	}

		[PermissionSet(SecurityAction.Assert,Name="FullTrust")]
	public class CustomizePropertyDescriptor:PropertyDescriptor 
	{
		/// <summary>
		/// When set, this object decides GetValue, SetValue and visibility, and only the grid flag
		/// then governs read-only.
		/// </summary>
		IExtraPropertyGetSetValue mGetSetValueInterface;

		public static PropertyDescriptor Create(Type ObjectType,string PropertyName,Type PropertyType,Type typeconverter,Type GetSetValueType,bool IsReadOnly,string  Category,string DisplayName,string Description)
		{
			// Falls back to the plain TypeConverter when typeconverter is null or does not derive
			// from TypeConverter.
			Attribute attrTypeConverter=new TypeConverterAttribute(typeof(TypeConverter));
			if (typeconverter!=null && typeconverter.IsSubclassOf(typeof(TypeConverter)) )
			{
				attrTypeConverter=new TypeConverterAttribute(typeconverter);
			}
			Attribute attrCategory = new GlobalizedCategory(Category);
			Attribute attrDisplayName= new GlobalizedDisplayName(DisplayName);
			Attribute attrDescription=new GlobalizedDescription(Description);
			Attribute[] attrBrowseable={attrTypeConverter, attrCategory, attrDisplayName, attrDescription};
			
			// Null attributes make the wrapper keep the attribute set of the descriptor built
			// here, including the localized category, name and description.
			CustomizePropertyDescriptor edtp=new CustomizePropertyDescriptor(TypeDescriptor.CreateProperty (ObjectType, PropertyName, PropertyType, attrBrowseable),null,IsReadOnly);

			// The interface is found by name, ignoring case. When it is absent, GetInterface
			// returns null, the comparison fails and an Exception is thrown.
			if (GetSetValueType.GetInterface ("IExtraPropertyGetSetValue",true)!=typeof(IExtraPropertyGetSetValue))
				throw new Exception("The object must implement the IExtraPropertyGetSetValue interface");

			// Each created descriptor gets its own instance, built through the type's public
			// parameterless constructor.
			IExtraPropertyGetSetValue obj=GetSetValueType.GetConstructor (new Type[]{}).Invoke (null) as IExtraPropertyGetSetValue;
			edtp.mGetSetValueInterface=obj;

			return edtp;
		}
		/// <summary>
		/// A descriptor without a get/set object is always visible.
		/// </summary>
		public virtual bool GetContextVisibility(object instance)
		{
			if (mGetSetValueInterface==null)
				return true;
			return mGetSetValueInterface.GetContextVisibility (this,instance);
		}

		public override object GetValue (object component)
		{
			if (mGetSetValueInterface!=null)
				return mGetSetValueInterface.GetValue (this,component);
			return basePropertyDescriptor.GetValue (component);
		}

		public override void SetValue(object component, object value) 
		{
			if (mGetSetValueInterface!=null)
			{
				mGetSetValueInterface.SetValue (this,component,value);
				return;
			}
			basePropertyDescriptor.SetValue(component, value);
		}

		internal CustomizePropertyDescriptor (PropertyDescriptor _basePropertyDescriptor,Attribute[] attrs,bool _isreadonly):base (_basePropertyDescriptor ,attrs)
		{
			basePropertyDescriptor=_basePropertyDescriptor;
			isreadonly=_isreadonly;
		}

		/// <summary>
		/// Without a get/set object, the result is true if either the wrapped descriptor or the
		/// grid flag is read-only; for example, a wrapped true with a flag of false gives true.
		/// </summary>
		public override bool IsReadOnly
		{
			get
			{
				if (mGetSetValueInterface!=null)
					return IsGridReadOnly;
				bool bRes=basePropertyDescriptor.IsReadOnly;
				if (!bRes)
					bRes=IsGridReadOnly;
				return bRes;
			}
		}
		internal bool IsGridReadOnly
		{
			 get
			 {
				 return isreadonly;
			 }
			 set
			 {
				 isreadonly=value;
			 }
		}


		private bool isreadonly;
		private PropertyDescriptor basePropertyDescriptor;

		public override string DisplayName
		{
			get
			{
				return  basePropertyDescriptor.DisplayName ;
			}
		}
		/// <summary>
		/// The wrapped descriptor's category text is used again as a dictionary key.
		/// </summary>
		public override string Category
		{
			get
			{
				return GlobalizedDictionary.Dictionary[basePropertyDescriptor.Category];
			}
		}

		public override Type ComponentType
		{
			get
			{
				return basePropertyDescriptor.ComponentType ;
			}
		}

		public override Type PropertyType
		{
			get
			{
				return basePropertyDescriptor.PropertyType  ;
			}
		}


		public override bool CanResetValue( object component )
		{
			return basePropertyDescriptor.CanResetValue (component);
		}

		public override void ResetValue( object component )
		{
			basePropertyDescriptor.ResetValue (component);
		}

		public override bool ShouldSerializeValue( object component )
		{
			return basePropertyDescriptor.ShouldSerializeValue (component);
		}
	}

	
	/// <summary>
	/// CategoryAttribute asks GetLocalizedString for the category's display text, and this override
	/// answers from the dictionary.
	/// </summary>
	public class GlobalizedCategory : CategoryAttribute
	{
		public GlobalizedCategory(string name) : base(name) 
		{
		}

		protected override string GetLocalizedString(string value) 
		{
			return  GlobalizedDictionary.Dictionary[value];
		}
	}

	public class GlobalizedDescription : DescriptionAttribute
	{
		public GlobalizedDescription(string name) : base(name) 
		{
		}

		/// <summary>
		/// The stored name is the key, and the lookup runs on every read, so later dictionary
		/// changes show up.
		/// </summary>
		public override string Description
		{ 
			get
			{
				return  GlobalizedDictionary.Dictionary[base.Description];
			}
		}
	}

	public class GlobalizedDisplayName : DisplayNameAttribute
	{
		public GlobalizedDisplayName(string name) : base(name) 
		{
		}

		/// <summary>
		/// Same pattern as the description: the stored name is looked up on each read.
		/// </summary>
		public override string DisplayName
		{ 
			get
			{
				return  GlobalizedDictionary.Dictionary[base.DisplayName];
			}
		}
	}
}
