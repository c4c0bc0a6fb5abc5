using System;
using MiviTro.Geometry;
using MiviTro.Professional.CommandActions;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Utilities;
using MiviTro.Serialize;
using MiviTro.WinMessages;

namespace MiviTro.Professional.Exceptions
{
	public sealed class UserCancelException:Exception
	{
		/// <summary>
		/// Polls the cancel key during long jobs; with no progress meter nothing is checked and
		/// nothing is thrown.
		/// </summary>
		public static void TestThrowUserCancel(ProgressMeter Progress,System.Windows.Forms.Keys CancelActionKey)
		{
			if (Progress == null)
				return;

            if (MiviTro.WinMessages.MessageManager.IsKeyPressed(IntPtr.Zero, CancelActionKey))
			{
				// The meter is stopped before throwing so the progress display does not stay open
				// after the cancel.
				Progress.stop();
				throw new UserCancelException(Progress.JobDescription);
			}
		}

        /// <summary>
        /// Every message below is looked up in the globalized dictionary, so keys must match the
        /// dictionary entries exactly.
        /// </summary>
        public UserCancelException(string Message):base(GlobalizedDictionary.Dictionary[Message])
		{
		}
	}

	public sealed class vdArgumentException:Exception
	{
		public vdArgumentException(string Message):base(GlobalizedDictionary.Dictionary[Message])
		{
		}
	}

	public sealed class InvalidTableNameException:Exception
	{
		public static bool IsTableNameValid(string name)
		{
			// Throws NullReferenceException for a null name; a name of only whitespace is invalid.
			return name.Trim().Length>0;
		}

		/// <summary>/
		/// Default Constructor
		/// </summary>
        public InvalidTableNameException()
            : base(GlobalizedDictionary.Dictionary["Invalid Table name"])
		{
		}
	}

	public sealed class InvalidPropertyValueException:Exception
	{
		/// <summary>
		/// The method name is translated too, giving e.g. "Invalid property value in Color
		/// property".
		/// </summary>
		public InvalidPropertyValueException(string currentmethod):base(GlobalizedDictionary.Dictionary["Invalid property value in "]+GlobalizedDictionary.Dictionary[currentmethod]+" "+GlobalizedDictionary.Dictionary["property"])
		{
		}
	}

	public sealed class vdGeneralException:Exception
	{
		public vdGeneralException(string message):base(GlobalizedDictionary.Dictionary[message])
		{
		}
	}

	/// <summary>
	/// Is the base class for all exceptions that may be raised if an attempt is made to update a property.
	/// </summary>
	public sealed class CannotRenameException:Exception
	{
        /// <summary>
        /// Keeps the text after the last dot and strips every leading 'v' and 'd' character, not
        /// just a "vd" prefix, so "MiviTro.vdLine" becomes "Line" and "vdDim" becomes "im".
        /// </summary>
        internal static string FixName(string name)
        {
            int pos = name.LastIndexOf(".");
            return name.Substring(pos + 1).TrimStart(new char[] { 'v', 'd' });
        }

        public CannotRenameException(string name): base(GlobalizedDictionary.Dictionary["The name "]+name+" "+GlobalizedDictionary.Dictionary["exists in the objects table.\nSelect a deferent one."])
        {
        }

        public CannotRenameException(object obj, string name): base(GlobalizedDictionary.Dictionary["Object of type "]+FixName (obj.GetType().FullName) +" "+GlobalizedDictionary.Dictionary["with name"]+ " "+ name +" "+GlobalizedDictionary.Dictionary["cannot be renamed."])
        {
        }
	}

	/// <summary>
	/// Is the base class for all exceptions that may be raised if an attempt is made to remove a vdObject.
	/// </summary>
	public sealed class CannotDeleteException:Exception
	{
        internal static string FixName(string name)
        {
            int pos = name.LastIndexOf(".");
            return name.Substring(pos + 1).TrimStart(new char[] { 'v', 'd' });
        }

        public CannotDeleteException(object obj) : base(GlobalizedDictionary.Dictionary["Object "] + FixName(obj.GetType().FullName) + " "+GlobalizedDictionary.Dictionary["cannot be deleted."])
        {
        }
    }

	/// <summary>
	/// Is the base class for all exceptions that may be raised if an attempt set document owner AA_REFUSE_FOR_DOCUMENT.
	/// </summary>
	public sealed class ChangeOwnerException:Exception
	{
        internal static string FixName(string name)
        {
            int pos = name.LastIndexOf(".");
            return name.Substring(pos + 1).TrimStart(new char[] { 'v', 'd' });
        }

        public ChangeOwnerException(vdBaseObject obj): base(GlobalizedDictionary.Dictionary["Object "]+ FixName(obj.GetType().FullName) +" "+GlobalizedDictionary.Dictionary["cannot change owner."])
		{
		}
	}
	
	/// <summary>
	/// Is the base class for all exceptions that may be raised if an attempt is made to add
	/// an item in a collection and the item is already added.
	/// </summary>
	public sealed class DublicateItemInCollection:Exception
	{
        internal static string FixName(string name)
        {
            int pos = name.LastIndexOf(".");
            return name.Substring(pos + 1).TrimStart(new char[] { 'v', 'd' });
        }

        public DublicateItemInCollection(vdObject obj) : base(GlobalizedDictionary.Dictionary["Object "] + FixName(obj.GetType().FullName) + " " + GlobalizedDictionary.Dictionary["with handle"] + " " + obj.Handle.ToString() + " " + GlobalizedDictionary.Dictionary["has already been added in collection."])
        {
        }

        /// <summary>
        /// The "Object " prefix here is not sent through the dictionary, unlike the other messages.
        /// </summary>
        public DublicateItemInCollection(Type TypeOfObject) : base("Object " + FixName (TypeOfObject.FullName) + " " +  GlobalizedDictionary.Dictionary["has already been added in collection."])
        {
        }

		/// <summary>
		/// Looks for a document in this order: the argument, the object's own document, then the
		/// document being deserialized. Without one, or without IgnoreDublicateItems, it throws;
		/// otherwise it only raises a generic error and returns.
		/// </summary>
		static internal void Execute(object obj,vdDocument document)
		{
			if (document ==null && obj is vdBaseObject)
				document=((vdBaseObject)obj).Document;
			if (document ==null)
				document=vdDocument.glob_ActiveDeserializedDocument;
			if (document ==null || (document.Openflags & vdDocument.OpenFlagsEnum.IgnoreDublicateItems)==0)
			{
				if (obj is vdObject)
					throw new DublicateItemInCollection((vdObject)obj);
				else
					throw new DublicateItemInCollection(obj.GetType());
			}
			else 
			{
				if (obj is vdObject)
					document.RaiseGenericError("DublicateItemInCollection", GlobalizedDictionary.Dictionary["Object "] + FixName(obj.GetType().FullName) + " " + GlobalizedDictionary.Dictionary["with handle"] + " " + ((vdObject)obj).Handle + " " + GlobalizedDictionary.Dictionary["has already been added in collection."]);
				else
					document.RaiseGenericError("DublicateItemInCollection", "Object " + FixName(obj.GetType().FullName) + " " + GlobalizedDictionary.Dictionary["has already been added in collection."]);
			}		
		}
	}	
}
