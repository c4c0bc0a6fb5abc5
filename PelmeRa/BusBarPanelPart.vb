''' <summary>
''' A panel part that belongs to a bus-bar panel. It keeps a reference to its owning BusBarPanel,
''' serializes that reference with the base panel data, and copies it when mirrored. Its outer
''' coordinate system combines its own matrix with the owner's. Occupants placed on it are reset to
''' identity and then turned by the rotation each subclass supplies. Labels and grips are switched
''' off for these parts.
''' </summary>
<Serializable()>
Public Class BusBarPanelPart
   Inherits StandardPanel
   Implements Runtime.Serialization.ISerializable
   '_______________________________________________________________________________-
   'protected
   Protected _busbar_panel As BusBarPanel
   '_______________________________________________________________________________-

   Public Overrides Sub GetObjectData(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
       MyBase.GetObjectData(info, context)
       info.AddValue("_busbar_panel", _busbar_panel)
   End Sub

   Public Sub New()
       MyBase.New()
   End Sub

   ''' <summary>
   ''' No base constructor is named, so the parameterless StandardPanel constructor runs before the
   ''' owner is stored.
   ''' </summary>
   Public Sub New(_busbar_panel As BusBarPanel)
       Me._busbar_panel = _busbar_panel
   End Sub

   Public Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
       MyBase.New(info, context)
       Me._busbar_panel = info.GetValue("_busbar_panel", GetType(BusBarPanel))
   End Sub

   Public Sub New(_cp As BusBarPanelPart)
       MyBase.New(_cp)
   End Sub

   Public Overrides Sub _mirror(_cp As Shape)
       MyBase._mirror(_cp)
       Dim _old_panel As BusBarPanelPart = _cp
       Me._busbar_panel = _old_panel._busbar_panel
   End Sub

   Public Overrides Function _clone() As Object
       Return New BusBarPanelPart(Me)
   End Function

   ''' <summary>
   ''' Needs _busbar_panel to be set; with Nothing this throws, so a part made by the parameterless
   ''' constructor must get an owner before its outer ECS is asked for.
   ''' </summary>
   Protected Overrides Function _obtain_outer_ecs() As MiviTro.Geometry.Matrix
       Return Me.ECSMatrix * _busbar_panel.ECSMatrix
   End Function

   ''' <summary>
   ''' The occupant's inverse is applied first to cancel its current orientation, so the rotation is
   ''' absolute rather than added to earlier turns; each Transformby on an occupant also re-lays out
   ''' its labels.
   ''' </summary>
   Protected Overrides Sub _correct_orientation_for_placement(_occupant As StandardOccupant)
       Dim _rot_mat = _standard_transform_matrix()
       Dim _occ_invert_m = _occupant.ECSMatrix.GetInvertion()
       _occupant.Transformby(_occ_invert_m)
       _occupant.Transformby(_rot_mat)
       _occupant.Update()
   End Sub

   Protected Overrides Sub _apply_labels()
       'i DONT want this to apply labels
   End Sub

   Public Overridable ReadOnly Property BoxForPlacement
       Get
           Return _insert_box()
       End Get
   End Property

   Public Overrides Sub _show_grips()
   End Sub

   Public Overrides Sub _hide_grips()
   End Sub
End Class
