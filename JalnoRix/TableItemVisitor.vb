''' <summary>
''' Visits one table of a document (blocks, layers, line types, ...). PlanDesign.LiveTableItems runs one
''' visitor over each table in turn.
''' </summary>
Public Delegate Sub TableItemVisitor(Of T)(table As T)
