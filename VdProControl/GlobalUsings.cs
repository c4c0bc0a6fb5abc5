// Project-wide import: the control's event declarations name the engine's property-descriptor
// delegates through their namespace (MiviTro.Serialize.PropertyDescriptorEvents).
global using PropertyDescriptorEvents = MiviTro.Serialize.PropertyDescriptorEvents;
