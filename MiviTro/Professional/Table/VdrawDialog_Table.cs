/*
 * Lets records held in a vdTable be picked and named in a property grid, and defines the base
 * record type. The converter finds the owning table from the grid context and turns typed text
 * into the record of that name, listing the table's items as dropdown values. A vdTableRecord
 * carries a name, a bag of xProperties and a list of primaries that refer to it. Renaming goes
 * through the owning table before the stored name changes, and serialization writes only the name
 * and the xProperties.
 */
using System;
using System.Collections.Generic;
using MiviTro.Professional.vdCollections;
using MiviTro.Serialize;       
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdObjects;

namespace MiviTro.Professional.Table
{
   /// <summary>
   /// Looks only at identity and null, never at contents: the same reference (or two nulls) gives
   /// 0, a null first argument gives -1, and any other pair gives 1 whichever way round it is
   /// passed.
   /// </summary>
   class defaultComparer : System.Collections.IComparer
      {
         public int Compare(object a , object b )
         {
            if ( a == b )
            {
               return 0 ;
            }
            if ( a == null )
            {
               return -1;
            }
            return 1 ; 
         }
      }
  
  
   class NameComparer : System.Collections.IComparer   
   {
      public int Compare(object a , object b )
      {
         // Identical references, including two nulls, are equal and a null sorts first; otherwise
         // the ToString texts are compared ignoring case, so "wall" and "WALL" give 0.
         if ( a==b )return 0 ; 
         if ( a == null ) return -1;
         if ( b == null ) return 1;
         return string.Compare(a.ToString () , b.ToString() , true);
      }
   }

   public class vdTableRecordTypeConverter : System.ComponentModel.TypeConverter
   {
      /// <summary>
      /// Returning true makes the grid show a dropdown, filled by GetStandardValues.
      /// </summary>
      public override bool GetStandardValuesSupported(System.ComponentModel.ITypeDescriptorContext context)
      {
         return true;
      }
      public override bool CanConvertFrom(System.ComponentModel.ITypeDescriptorContext context , Type sourceType)
      {
         // Without a context the owning table cannot be found, so text conversion is refused.
         if ( context ==null) return false;
         if ( sourceType ==typeof (string)) return true;
         return base.CanConvertFrom(context , sourceType);
      }
      private vdTable getOwnerTable(System.ComponentModel.ITypeDescriptorContext context)
      {
         if ( context==null || context.Instance == null ) return null;
         // When the grid edits the table itself, that table is the owner.
         if ( context.Instance is vdTable ) return context.Instance as vdTable;
         // Otherwise the edited property's current value is read and its Owner taken; a value that
         // is not a vdTableRecord, or one whose Owner is not a vdTable, yields null.
         vdTableRecord rec = context.PropertyDescriptor.GetValue (context.Instance ) as vdTableRecord;
         if ( rec == null ) return null ;
         return rec.Owner as vdTable;
      }
      public override object ConvertFrom(System.ComponentModel.ITypeDescriptorContext context , System.Globalization.CultureInfo culture , object value )
      {
         if ( value is string ) 
         {
            try{
               vdTable owner = getOwnerTable(context);
               if ( owner != null)
               {
                  // Returns whatever FindName gives for the text; with no owner the call falls
                  // through to the base converter.
                  return owner.FindName ( value.ToString ());
               }
            }
            catch 
            {
               // Any failure during lookup is reported as a NotSupportedException naming the text.
               throw new System.NotSupportedException ("Can not convert '"+ (string)value+"' to a valid type");
            }
         }
         return base.ConvertFrom(context , culture , value);
      }

      public override System.ComponentModel.TypeConverter.StandardValuesCollection  GetStandardValues (System.ComponentModel.ITypeDescriptorContext context)
      {
         vdTable owner = getOwnerTable(context);
         // No owner gives an empty dropdown rather than an error.
         if ( owner == null ) return new System.ComponentModel.TypeConverter.StandardValuesCollection ( new string[]{});
         return new System.ComponentModel.TypeConverter.StandardValuesCollection ( owner.GetArrayItems () );
      }
   }
            
   
   [System.ComponentModel.TypeConverter (typeof(vdTableRecordTypeConverter))]
   [System.Runtime.InteropServices.ComVisible(true)]
   [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
   [System.Runtime.InteropServices.ComDefaultInterface(typeof(IvdTableRecord))]
   [System.Runtime.InteropServices.Guid("124506EB-AC73-4526-A2A2-142CA123D0B7")]
   public class vdTableRecord : vdObject, IvdTableRecord
      {
       public const string classname = "vdTableRecord";
         private string mName;

         public override bool SupportUndoWrite
			{
				get{return false;}
			}
			
			/// <summary>
			/// Goes through Name, so a record with no name shows the default text; NameComparer
			/// orders records by this.
			/// </summary>
			public override string ToString()
			{
				return Name;
			}

			vdXProperties mproperties = new vdXProperties();
			vdPrimariesList mReferences = new vdPrimariesList();

         /// <summary>
         /// Default constructor.
         /// </summary>
         public vdTableRecord() 
            {
					// The record's xProperties follow the record and do not write undo data.
					mproperties.SupportUndoWrite = false ; 				
				}

         public vdTableRecord(string name) : this()
            {
               mName = name ; 
            }
                        
			public override void Dispose()
			{
				base.Dispose ();
				// An owned record keeps its xProperties after disposal; only an unowned one has
				// them cleared.
				if ( Owner != null ) return ;
				if ( mproperties != null )  
					mproperties.RemoveAll();
			}

         internal override bool SetDocument (vdDocument document , bool isDocumentUnregister )
			{
				if (!base.SetDocument (document , isDocumentUnregister ))
				{
					return false;
				}
				// Document registration reaches the xProperties only when the base call succeeded.
				if (mproperties != null )
				mproperties.SetDocument (document , isDocumentUnregister );
				return true;
			}

         
         public override void InternalSetOwner (vdBaseObject owner)
			{
				base.InternalSetOwner (owner);
            // The xProperties are owned by this record while the record has an owner, and by
            // nothing once it is detached.
            vdBaseObject preffredLayerOwner = ( owner == null ? null :  this );
            if ( mproperties != null )
            mproperties.InternalSetOwner (preffredLayerOwner);

			}

         /// <summary>
         /// Gets a list of user-defined  values assigned by the user during a set of operations involving a
         /// vdPrimaries class type. 
         /// </summary>		 
         public vdXProperties xProperties 
            {
				   get {return mproperties;}
         }			

         public string Name 
          {
			  get 
			  {
                  // A null name is replaced and stored on first read, so a later Serialize writes
                  // the replacement.
                  if ( mName == null )
                  {
                     mName = "Unonymus";
                  }
                  return mName; 
			  }
			  set
			  {
               // The match ignores case, so renaming "Wall" to "WALL" changes nothing and raises
               // no events.
               if (string.Compare (value , mName , StringComparison.OrdinalIgnoreCase)  ==0 ) 
               return ; 
               // A false result cancels the rename silently, before any validation.
               if ( !RaiseOnBeforeModify ("Name" , value) )
               {
                  return;
               }
               if (!MiviTro.Professional.Exceptions.InvalidTableNameException.IsTableNameValid(value))
					{
						throw new MiviTro.Professional.Exceptions.InvalidTableNameException();
					}
					if (Owner != null)
					{
                  if ( this.Owner is vdTable )
                  {
						   vdTable dict = this.Owner as vdTable;
						   // A name already found in the owning table throws instead of renaming.
						   if (dict.FindName (value) != null)
						   {
							   throw new MiviTro.Professional.Exceptions.CannotRenameException(value);
						   }
						   // Runs before mName changes, so this.Name still gives the old name for
						   // the table's rename.
						   dict.DictRename (this,this.Name,value);
                  }

					}

					if (value == null) 
                  {
                     mName = null;
                  }
					else
                  {
                     // Stores a fresh copy of the text.
                     mName =  new string(value.ToCharArray ());
                  }
               RaiseOnAfterModify ("Name");
               }
		  }
         
         public object this[string propertyName]
         {
            // Reads and writes the xProperties entry with that name.
            get { return mproperties[propertyName]; } 
			set { mproperties[propertyName] = value;  }
         }

         public object this[int index]
         {
				   // Read-only, and returns the stored value rather than the property entry.
				   get {return mproperties[index].PropValue;}
         }			

         /// <summary>
         /// Returns the number of xProperties
         /// </summary>
         public int Count
            {
				   get{return mproperties.Count;}
         }			

         /// <summary>
         /// Returns true if obectcs reference to it
         /// </summary>
         /// <param name="primary">the object reference to</param>
         public bool ContainsReferenceObject(vdPrimary primary)
         {
            if ( primary == null ) return false;
            return mReferences.FindItem ( primary); 
         }

         /// <summary>
         /// Adds a reference object
         /// </summary>
         public void AddReferenceObject(vdPrimary primary)
         {
            // Null, already listed and not document-registered primaries are ignored, so the list
            // holds each registered primary at most once.
            if ( primary == null) return ;
            if ( this.ContainsReferenceObject(primary )) return;
            if ( !primary.IsDocumentRegister ) return;
            mReferences.AddItem ( primary);
         }

         /// <summary>
         /// Removes a reference
         /// </summary>
         public void RemoveReferenceObject(vdPrimary primary)
         {
            if ( primary == null ) return;
            // Removing a primary that is not listed does nothing.
            if ( !this.ContainsReferenceObject(primary ) ) return;
            mReferences.RemoveItem ( primary ); 
         }
        
         /// <summary>
         /// Updates all refenreces object
         /// </summary>
         public void UpdateReferenceObjects()
            {
               // Every listed primary is updated, deleted ones included.
               foreach ( vdPrimary primary in mReferences ) primary.Update();
         }
         /// <summary>
         /// Returns a copy list
         /// </summary>
         public vdPrimariesList GetReferenceObjects (bool getDeleted)
         {
            // A new list is built, so adding to or removing from it leaves this record's
            // references unchanged; the primaries themselves are shared.
            vdPrimariesList ret = new vdPrimariesList();
            foreach ( vdPrimary primary in mReferences )
            {
               // Deleted primaries are skipped unless getDeleted is true.
               if ( !getDeleted && primary.Deleted ) continue;
               ret.AddItem ( primary );
            }
            return ret;
         }
         /// <summary>
         /// Returns the number of refences
         /// </summary>
         public int ReferencesCount (bool getDeleted)
         {
            int ret = 0 ; 
            foreach ( vdPrimary primary in mReferences )
            {
               // Same filter as GetReferenceObjects, so the count matches that list's size for the
               // same flag.
               if ( !getDeleted && primary.Deleted ) continue ; 
               ret++;
            }
            return ret ;
         }

         /// <summary>
         /// Serializes the vdTableRecord object
         /// </summary>
         public override void Serialize(Serializer serializer) 
               {
                  base.Serialize (serializer);
               // The reference list is not written.
               serializer.Serialize ( this.mName, "Name");
               serializer.Serialize (this.mproperties , "xProperties");
         }
         /// <summary>
         /// DeSerializes the vdTableRecord object
         /// </summary>
         public override bool DeSerialize(DeSerializer deserializer , string fieldname , object value ) 
               {
               // The base class gets each field first; false for any other field name tells the
               // caller it was not handled.
               if ( base.DeSerialize (deserializer , fieldname , value )) return true;
					if ( fieldname == "Name" )this.mName = (string) value;
					else if (fieldname == "xProperties") this.mproperties = (vdXProperties) value;
					else return false;
               return true; 
               }

      }
 
     

   }
