/*
 * Declares the COM contract of a color palette: an indexed, enumerable list of vdColor items with
 * Background and Forground colors, methods to add an item or a System.Drawing system color, clear,
 * restore defaults, and SetBkColorFixForground and SetForgroundFixBkColor, each taking one Color.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Runtime.InteropServices;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdObjects
{
  [ComVisible(true), Guid("5E7A687E-0F04-4FC8-9245-D376E547A91C")]
  public interface IvdPalette : IvdBaseObject, IEnumerable
  {
    void AddItem(vdColor item);
    void AddSystemColorItem(Color value);
    Color Background { get; set; }
    int Count { get; }
    Color Forground { get; set; }
    void RemoveAll();
    void SetBkColorFixForground(Color incolor);
    void SetDefault();
    vdColor this[int index] { get; }
    void SetForgroundFixBkColor(Color incolor);
  }
}
