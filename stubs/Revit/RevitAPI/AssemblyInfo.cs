// Stand-in for the Revit host's API (RevitAPI.dll): lets the user-interface stand-in (RevitAPIUI) reach the model's internals.
[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("RevitAPIUI")]
