Imports System.Runtime.CompilerServices
Imports ElectricalOMCommon

''' <summary>The one cable row a new circuit names (the main program loads the cable catalogue at start).</summary>
Partial Friend Module ProgramData
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Sub PrepareCable()
        If Not Electrical2OMeditionFunctions.cables.ContainsKey(0) Then
            Electrical2OMeditionFunctions.cables(0) = New Hashtable From {{"short_description", "2C+E 2.5mm²"}, {"code", "TWINPVC70/M/Cu"}}
        End If
    End Sub
End Module
