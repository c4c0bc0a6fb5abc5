Imports MiviTro.Professional.vdPrimaries

''' <summary>
''' Contract for a host that exposes its viewport(s) as switchable "pages"
''' and can flip a pane to show a given layer.
'''
''' Pages/layers are keyed by a string (the page Key), so callers can keep
''' the key instead of the vdLayer object.
''' </summary>
Public Interface IViewportHost
    ''' <summary>
    ''' Returns the available pages as ordered (key, layer) pairs.
    ''' </summary>
    Function ViewportPages() As List(Of KeyValuePair(Of String, vdLayer))

    ''' <summary>Returns the layer currently showing in the open pane.</summary>
    Function ViewportOpenPage() As vdLayer

    ''' <summary>Returns the single tab target layer.</summary>
    Function ViewportTargetLayer() As vdLayer

    ''' <summary>
    ''' Shows the given page. Returns an opaque state token to pass to
    ''' ViewportRestorePage to restore the previous page.
    ''' </summary>
    Function ViewportShowPage(ByVal page As vdLayer) As Object

    ''' <summary>Restores a pane previously set with ViewportShowPage.</summary>
    Sub ViewportRestorePage(ByVal state As Object)

    ''' <summary>
    ''' Returns the layer Keys currently shown for this page.
    ''' </summary>
    Function ViewportShownLayers(ByVal page As vdLayer) As IEnumerable(Of String)

    ''' <summary>
    ''' Returns the part layer Keys of this page.
    ''' </summary>
    Function ViewportPartLayers(ByVal page As vdLayer) As IEnumerable(Of String)

    ''' <summary>Returns the Key for the page.</summary>
    Function ViewportPageKey(ByVal page As vdLayer) As String

    ''' <summary>
    ''' Resolves a Key back to the layer.
    ''' </summary>
    Function ViewportPageOfKey(ByVal key As String) As vdLayer

    ''' <summary>
    ''' True when the host can start.
    ''' </summary>
    Function ViewportCanStart() As Boolean

    ''' <summary>Called whenever the layer/page content changes.</summary>
    Sub ViewportContentChanged()
End Interface
