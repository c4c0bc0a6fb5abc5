''' <summary>A callback that makes a value (RootContainer.DelegateCache).</summary>
Public Delegate Function ResultFactory(Of T)() As T

''' <summary>A test applied to a group (RootContainer.DelegateCache).</summary>
Public Delegate Function GroupSelector(Of T, R)(ByVal group As T) As R

''' <summary>Rates or describes one candidate circuit (selection filters, layout traces).</summary>
Public Delegate Function CandidateEvaluator(Of T, R)(ByVal candidate As T) As R

''' <summary>Picks or maps one item (container walks, free-way tests).</summary>
Public Delegate Function ItemSelector(Of T, R)(ByVal item As T) As R

''' <summary>Maps a value to another (ties editing, selection records).</summary>
Public Delegate Function ValueMapper(Of T, R)(ByVal value As T) As R

''' <summary>Projects a point or value onto an axis (layout placement).</summary>
Public Delegate Function Projection(Of T, R)(ByVal value As T) As R

''' <summary>Maps an index to another index (shifting circuits in a layout).</summary>
Public Delegate Function IndexFunction(Of T, R)(ByVal index As T) As R

''' <summary>Turns a value into another form, e.g. its text (traces).</summary>
Public Delegate Function ValueTransform(Of T, R)(ByVal value As T) As R

''' <summary>Asks a question of a source index (module area tests).</summary>
Public Delegate Function SourceProjector(Of T, R)(ByVal source As T) As R

''' <summary>Acts on a source index (module area marking).</summary>
Public Delegate Sub SourceHandler(Of T)(ByVal source As T)

''' <summary>Acts on a value with a name (layout placement records).</summary>
Public Delegate Sub NamedValueAction(Of T, N)(ByVal value As T, ByVal name As N)

''' <summary>Combines two values with a third (ties editing gaps).</summary>
Public Delegate Function MergeFunction(Of T1, T2, T3, R)(ByVal first As T1, ByVal second As T2, ByVal third As T3) As R
