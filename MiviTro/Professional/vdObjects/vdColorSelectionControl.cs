/*
 * A WinForms user control that lets the user pick a color, either as an index from palette strips
 * or as a true color through HSL spinners, an RGB text box and a transparency spinner. The
 * caller's vdColor object is edited in place. The constructor localizes the captions, points the
 * three strips at the color's palette, wires the strip and HSL handlers, hooks LostFocus on every
 * child and then loads the starting color through SelectColor. Each click, spinner and text edit
 * writes into mcolor at once, and prevColor keeps a copy that the Cancel buttons restore. The
 * shared refreshingControls flag stops updates made by the code itself from feeding back through
 * the change handlers.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using MiviTro.Serialize;
using MiviTro.Professional.Dialogs;
using MiviTro.Professional.Utilities;
using MiviTro.Render;
using System.Windows.Forms.Design;

namespace MiviTro.Professional.vdObjects
{
  /// <summary>
  /// The control can sit in an editor dropdown through IWindowsFormsEditorService or be hosted with
  /// a null service. In either case the OK, Cancel and double-click paths end by raising
  /// ColorSelected, after which UserResult and MyColor hold the outcome.
  /// </summary>
  internal class vdColorSelectionControl : UserControl
  {
    /// <summary>
    /// When this is null, the OK, Cancel and double-click paths skip closing a dropdown but still
    /// set their result and raise ColorSelected.
    /// </summary>
    private IWindowsFormsEditorService editorService;
    /// <summary>
    /// This is static, so it is one palette object for the whole process; the constructor assigns
    /// it to any incoming color that has no palette.
    /// </summary>
    public static vdPalette gPalette = new vdPalette();
    private System.Windows.Forms.TabControl tabColor;
    private System.Windows.Forms.TabPage tabIndexColor;
    private System.Windows.Forms.TabPage tabTrueColor;
    private System.Windows.Forms.Label labelPalete;
    private System.Windows.Forms.Button buttonBL;
    private System.Windows.Forms.Button buttonBB;
    private System.Windows.Forms.Label label1;
    /// <summary>
    /// This is the live color being edited, not a copy. Handlers dereference it without checks, so
    /// it must be non-null whenever the user can interact.
    /// </summary>
    private vdColor mcolor;
    /// <summary>
    /// Pallete shows the full palette, SPallete the standard strip and GPallete the gray shades,
    /// per their designer Style values and the index ranges SelectColor routes to each.
    /// </summary>
    private vdPaletteControl Pallete;
    private vdPaletteControl SPallete;
    private vdPaletteControl GPallete;
    private System.Windows.Forms.Label labelMouseIndex;
    private System.Windows.Forms.Label labelRGB;
    private System.Windows.Forms.Label label2;
    private HSLColor HSLpalette;

    private System.Windows.Forms.Label label4;
    private System.Windows.Forms.Label label3;
    private System.Windows.Forms.Label label5;
    private System.Windows.Forms.NumericUpDown nLum;
    private System.Windows.Forms.NumericUpDown nSat;
    private System.Windows.Forms.NumericUpDown nHue;
    private System.Windows.Forms.Label labelColor;
    private System.Windows.Forms.Button buttonCancelPalette;
    private System.Windows.Forms.Button buttonOKPalette;
    private System.Windows.Forms.Button buttonCancelHSL;
    private System.Windows.Forms.Button buttonOKHSL;
    private System.Windows.Forms.Button buttonForGround;
    private System.Windows.Forms.TextBox labelIndex1;
    private System.Windows.Forms.NumericUpDown nAlpha;
    private System.Windows.Forms.Label label7;
    private System.Windows.Forms.Label label8;
    private System.Windows.Forms.TextBox textRGB;
    /// <summary>
    /// This is a separate instance that SelectColor fills with CopyFrom, so later edits to mcolor
    /// do not reach it until SelectColor is called again with changePrevColor true.
    /// </summary>
    private vdColor prevColor = new vdColor();
    /// <summary>
    /// Alpha is loaded from mcolor.AlphaBlending in SelectColor and shown in nAlpha each time the
    /// True Color page is loaded.
    /// </summary>
    private byte Alpha = 255;
    /// <summary>
    /// SelectColor and both OK buttons set this to OK, and both Cancel buttons set it to Cancel.
    /// Callers can check it after ColorSelected to learn whether mcolor was restored to prevColor.
    /// </summary>
    public System.Windows.Forms.DialogResult UserResult = System.Windows.Forms.DialogResult.OK;
    public event ColorSelectedHandler ColorSelected;

    /// <summary>
    /// The ColorSelected event carries only the index, even after a true color was chosen;
    /// listeners read the full value from MyColor.
    /// </summary>
    private void onSelectColor(int colorIndex)
    {
      if (ColorSelected != null)
        this.ColorSelected(colorIndex);
    }
    private System.ComponentModel.Container components = null;
    /// <summary>
    /// This is a plain bool, not a counter, so any block that sets it and resets it to false also
    /// ends the suppression for any outer block that set it.
    /// </summary>
    private bool refreshingControls;

    /// <summary>
    /// A null color makes the main constructor create a fresh vdColor on gPalette, and all three
    /// special buttons stay enabled.
    /// </summary>
    public vdColorSelectionControl()
      : this(null, null, false, false)
    {

    }
    /// <summary>
    /// layerBlock is passed on as HideByLayerByBlock, and the Foreground button stays enabled.
    /// </summary>
    public vdColorSelectionControl(vdColor color, IWindowsFormsEditorService editorService, bool layerBlock)
      : this(color, editorService, layerBlock, false)
    {

    }
    public vdColorSelectionControl(vdColor color, IWindowsFormsEditorService editorService)
      : this(color, editorService, false, false)
    {
    }
    /// <summary>
    /// Default TrueColorSelection Constructor
    /// </summary>
    /// <param name="color">color to set at start</param>
    /// <param name="editorService">dropdown container (may be null)</param>
    /// <param name="HideByLayerByBlock">disables the By Layer and By Block buttons</param>
    /// <param name="HideForeGround">disables the Foreground button</param>
    public vdColorSelectionControl(vdColor color, IWindowsFormsEditorService editorService, bool HideByLayerByBlock, bool HideForeGround)
    {
      // A replacement color is held only by this control, so the caller can reach the edited value
      // only through MyColor.
      if (color == null)
        color = new vdColor();
      // A color with no palette falls back to the shared static gPalette, which means every such
      // instance sees the same palette object.
      if (color.Palette == null) color.Palette = vdColorSelectionControl.gPalette;
      ConstructorsMainMethod(color, editorService, HideByLayerByBlock, HideForeGround);
    }

    /// <summary>
    /// The order matters because SelectColor uses labelIndex1, the strips and their palettes, which
    /// exist only after InitializeComponent and the Palette assignments below.
    /// </summary>
    private void ConstructorsMainMethod(vdColor color, IWindowsFormsEditorService editorService, bool HideByLayerByBlock, bool HideForeGround)
    {

      // This is paired with ResumeLayout(false) at the end, so the font change and the setup run
      // without intermediate layout passes and no layout is forced on resume.
      SuspendLayout();
      // The font shrinks only when the render scale is 1.0. In that case, a DPI of 192 gives scale
      // 2 and 7 pt, and anything above 2 gives 5 pt.
      if (vdRenderGlobalProperties.ScreenScale == 1.0)
      {
        double scale = vdRenderGlobalProperties.ScreenScale * vdRenderGlobalProperties.ScreenDPI / 96;
        if (scale > 2)
          Font = new System.Drawing.Font(Font.FontFamily, 5.0f);
        else if (scale > 1.5)
          Font = new System.Drawing.Font(Font.FontFamily, 7.0f);
      }
      // InitializeComponent must run after the font is chosen, so that the designer layout uses
      // the reduced font.
      InitializeComponent();

      // The designer Text values are placeholders; each caption is replaced here by its
      // GlobalizedDictionary entry.
      tabIndexColor.Text = GlobalizedDictionary.Dictionary["Index Color"];
      buttonForGround.Text = GlobalizedDictionary.Dictionary["Foreground"];
      buttonCancelPalette.Text = GlobalizedDictionary.Dictionary["Cancel"];
      buttonOKPalette.Text = GlobalizedDictionary.Dictionary["OK"];
      label2.Text = GlobalizedDictionary.Dictionary["Index Color"];
      label1.Text = GlobalizedDictionary.Dictionary["Selected Color"];
      buttonBB.Text = GlobalizedDictionary.Dictionary["By Block"];
      buttonBL.Text = GlobalizedDictionary.Dictionary["By Layer"];
      labelPalete.Text = GlobalizedDictionary.Dictionary["Palette"];
      tabTrueColor.Text = GlobalizedDictionary.Dictionary["True Color"];
      buttonCancelHSL.Text = GlobalizedDictionary.Dictionary["Cancel"];
      buttonOKHSL.Text = GlobalizedDictionary.Dictionary["OK"];
      label5.Text = GlobalizedDictionary.Dictionary["Saturation"];
      label4.Text = GlobalizedDictionary.Dictionary["Luminance"];
      label3.Text = GlobalizedDictionary.Dictionary["Hue"];
      label7.Text = GlobalizedDictionary.Dictionary["Transparency"];
      label8.Text = GlobalizedDictionary.Dictionary["R,G,B:"];
      
      // All three strips share the color's palette, so the indexes shown match the ones stored in
      // mcolor.
      Pallete.Palette = color.Palette;
      SPallete.Palette = color.Palette;
      GPallete.Palette = color.Palette;
      // The HSL control starts at the color's system color even for an index color. The True Color
      // page reloads it with SelectFromColor whenever that page is selected.
      HSLpalette.CurentColor = color.SystemColor;

      this.editorService = editorService;

      // The three strips share the mouse-over and double-click handlers, but each has its own
      // select handler that clears the other two strips.
      Pallete.OnColorSelect += new ColorSelectedHandler(Pallete_OnColorSelect);
      Pallete.OnMouseOverColor += new ColorSelectedHandler(Pallete_OnMouseOverColor);
      Pallete.DoubleClick += new EventHandler(Pallete_DoubleClick);

      SPallete.OnColorSelect += new ColorSelectedHandler(SPallete_OnColorSelect);
      SPallete.OnMouseOverColor += new ColorSelectedHandler(Pallete_OnMouseOverColor);
      SPallete.DoubleClick += new EventHandler(Pallete_DoubleClick);

      GPallete.OnColorSelect += new ColorSelectedHandler(GPallete_OnColorSelect);
      GPallete.OnMouseOverColor += new ColorSelectedHandler(Pallete_OnMouseOverColor);
      GPallete.DoubleClick += new EventHandler(Pallete_DoubleClick);

      HSLpalette.OnColorChange += new ColorChangedHandler(HSLpalette_OnColorChange);
      // This is called after InitializeComponent, so every child control built there is hooked.
      // Controls added later are not hooked.
      GiveLostFocus(this);
      // These clear the designer placeholder texts before the first display; SelectColor then
      // fills labelIndex1 again.
      labelColor.Text = "";
      labelMouseIndex.Text = "";
      labelRGB.Text = "";
      labelIndex1.Text = "";
      // SelectColor comes before ApplyHideButtons, so the buttons' enabled state does not depend
      // on the starting color.
      SelectColor(color, true);
      ApplyHideButtons(HideByLayerByBlock, HideForeGround);
      ResumeLayout(false);

    }

    /// <summary>
    /// The button positions are recomputed from the current Width on every resize, so the designer
    /// positions hold only until the first resize.
    /// </summary>
    protected override void OnResize(EventArgs e)
    {
      base.OnResize(e);

      AlignOkCancel();
    }

    /// <summary>
    /// OK and Cancel on both pages get the width of the wider palette-page button, so the pairs
    /// line up. For example, widths 70 and 89 give both 89, and centered at width 395 that puts OK
    /// at 101 and Cancel at 201.
    /// </summary>
    private void AlignOkCancel()
    {
      // This is the gap in pixels between OK and Cancel. The centered layout splits it as 4 pixels
      // on each side of the center line.
      int space = 8;
      int w = Math.Max(buttonOKPalette.Width, buttonCancelPalette.Width);
      buttonOKPalette.Width = w;
      buttonCancelPalette.Width = w;
      buttonOKHSL.Width = w;
      buttonCancelHSL.Width = w;

      // Any flag value outside the three cases leaves the positions unchanged, but the widths
      // above have already been equalized.
      switch (VdrawDialogs.mColorDialogOKCancelAlign)
      {
        case VdrawDialogs.ColorDialogOKCancelAlignFlag.Left:
          // Left alignment starts OK at the left edge of each page's main control: the palette
          // strip on one page and the HSL control on the other.
          buttonOKPalette.Location = new System.Drawing.Point(Pallete.Left, buttonOKPalette.Location.Y);
          buttonCancelPalette.Location = new System.Drawing.Point(buttonOKPalette.Right + space, buttonCancelPalette.Location.Y);

          buttonOKHSL.Location = new System.Drawing.Point(HSLpalette.Left, buttonOKHSL.Location.Y);
          buttonCancelHSL.Location = new System.Drawing.Point(buttonOKHSL.Right + space, buttonCancelHSL.Location.Y);
          break;
        case VdrawDialogs.ColorDialogOKCancelAlignFlag.Center:
          {
            int center = (int)(Width * 0.5);
            int halfSpace = (int)(space * 0.5);
            buttonOKPalette.Location = new System.Drawing.Point(center - halfSpace - buttonOKPalette.Width, buttonOKPalette.Location.Y);
            buttonCancelPalette.Location = new System.Drawing.Point(center + halfSpace, buttonCancelPalette.Location.Y);

            buttonOKHSL.Location = new System.Drawing.Point(center - halfSpace - buttonOKHSL.Width, buttonOKHSL.Location.Y);
            buttonCancelHSL.Location = new System.Drawing.Point(center + halfSpace, buttonCancelHSL.Location.Y);
          }
          break;
        case VdrawDialogs.ColorDialogOKCancelAlignFlag.Right:
          // Right alignment places Cancel flush with the palette strip's right edge and OK one gap
          // to its left. The True Color pair does the same against the HSL control.
          buttonCancelPalette.Location = new System.Drawing.Point(Pallete.Right - buttonCancelPalette.Width, buttonCancelPalette.Location.Y);
          buttonOKPalette.Location = new System.Drawing.Point(buttonCancelPalette.Left - space - buttonOKPalette.Width, buttonOKPalette.Location.Y);

          buttonCancelHSL.Location = new System.Drawing.Point(HSLpalette.Right - buttonCancelHSL.Width, buttonCancelHSL.Location.Y);
          buttonOKHSL.Location = new System.Drawing.Point(buttonCancelHSL.Left - space - buttonOKHSL.Width, buttonOKHSL.Location.Y);
          break;
      }

    }

    /// <summary>
    /// Calling base.OnLostFocus raises this control's LostFocus event. HandleLostFocus calls this
    /// only when focus has left every descendant.
    /// </summary>
    protected override void OnLostFocus(EventArgs e)
    {
      base.OnLostFocus(e);
    }
    /// <summary>
    /// The recursion reaches every descendant. Leaf controls have an empty Controls collection, so
    /// the loop ends there.
    /// </summary>
    private void GiveLostFocus(System.Windows.Forms.Control container)
    {
      foreach (System.Windows.Forms.Control control in container.Controls)
      {
        control.LostFocus += new EventHandler(HandleLostFocus);
        if (control.Controls != null)
          GiveLostFocus(control);
      }
    }
    /// <summary>
    /// A new delegate with the same target and method removes the earlier subscription, because
    /// delegate equality compares target and method.
    /// </summary>
    private void RemoveLostFocus(System.Windows.Forms.Control container)
    {
      foreach (System.Windows.Forms.Control control in container.Controls)
      {
        control.LostFocus -= new EventHandler(HandleLostFocus);
        if (control.Controls != null)
          RemoveLostFocus(control);
      }
    }
    /// <summary>
    /// Direct children are checked before recursing, so a focused child is found without searching
    /// the deeper levels first.
    /// </summary>
    private static System.Windows.Forms.Control FindFocusedControl(System.Windows.Forms.Control container)
    {
      // The search returns null when no control in this subtree holds focus, for example when
      // focus has moved outside the control.
      foreach (System.Windows.Forms.Control childControl in container.Controls)
      {
        if (childControl.Focused)
          return childControl;
      }

      foreach (System.Windows.Forms.Control childControl in container.Controls)
      {
        System.Windows.Forms.Control focused = FindFocusedControl(childControl);
        if (focused != null)
          return focused;
      }
      return null;
    }
    /// <summary>
    /// LostFocus of one child fires before the next child gains focus, so the control-level
    /// LostFocus is raised only when no descendant holds focus.
    /// </summary>
    private void HandleLostFocus(object sender, EventArgs e)
    {
      if (FindFocusedControl(this) == null)
        OnLostFocus(e);
    }

    /// <summary>
    /// A double click accepts the current selection just like OK, but it leaves UserResult as it
    /// is.
    /// </summary>
    void Pallete_DoubleClick(object sender, EventArgs e)
    {
      if (this.editorService != null) editorService.CloseDropDown();
      onSelectColor(mcolor.ColorIndex);
    }

    /// <summary>
    /// This runs when the HSL control reports a new color. It mirrors that color into the spinners,
    /// the swatch, the RGB text and mcolor.
    /// </summary>
    void HSLpalette_OnColorChange(Color col)
    {
      // refreshingControls stays set while the spinners and RGB text are refreshed, so their ValueChanged and
      // TextChanged handlers return early instead of pushing the same color back into the HSL
      // control and mcolor.
      refreshingControls = true;
      nHue.Value = (decimal)HSLpalette.Hue;
      nSat.Value = (decimal)HSLpalette.Saturation;
      nLum.Value = (decimal)HSLpalette.Luminance;
      nAlpha.Value = (decimal)Alpha;
      labelColor.BackColor = HSLpalette.CurentColor;
      textRGB.Text = string.Format("{0},{1},{2}",
                                    HSLpalette.CurentColor.R,
                                    HSLpalette.CurentColor.G,
                                    HSLpalette.CurentColor.B);
      // mcolor is written directly here because the spinner handlers that would normally write it
      // return early while the flag is set.
      mcolor.FromSystemColor(HSLpalette.CurentColor);
      Alpha = (byte)nAlpha.Value;
      refreshingControls = false;
    }
    /// <summary>
    /// With asrgb set, the label shows the palette entry's text instead of the index. In both cases
    /// the back color comes from mcolor.Palette, so colorindex must be a valid index into that
    /// palette.
    /// </summary>
    private void SetLabelColorIndex(System.Windows.Forms.Control label, int colorindex, bool asrgb = false)
    {
      if (asrgb)
      {
        label.Text = mcolor.Palette[colorindex].ToString();
      }
      else
      {
        label.Text = colorindex.ToString();
      }
      label.BackColor = mcolor.Palette[colorindex].SystemColor;
      label.ForeColor = GetTextColor(label.BackColor);
    }
    /// <summary>
    /// This is used for the special states (By Layer, By Block, Background, Foreground), which have
    /// no palette entry to show.
    /// </summary>
    private void SetLabelColor(System.Windows.Forms.Control label, Color color)
    {
      label.BackColor = color;
      label.ForeColor = GetTextColor(label.BackColor);
    }
    private Color GetTextColor(Color incolor)
    {
      // A distance from black below 280 counts as dark and gets white text. Anything farther from
      // black gets black text.
      if (vdRender.ColorDistance(incolor, Color.Black) < 280)
        return Color.White;
      else return Color.Black;
    }
    /// <summary>
    /// Hovering updates only the two preview labels, while mcolor and the selected-color box stay
    /// unchanged.
    /// </summary>
    void Pallete_OnMouseOverColor(int colorindex)
    {

      SetLabelColorIndex(labelMouseIndex, colorindex, false);
      SetLabelColorIndex(labelRGB, colorindex, true);
    }

    /// <summary>
    /// Only one strip shows a selection at a time, so the other two are cleared before the index is
    /// stored.
    /// </summary>
    private void GPallete_OnColorSelect(int colorindex)
    {
      SPallete.ClearSelection();
      Pallete.ClearSelection();
      SetLabelColorIndex(labelIndex1, colorindex, false);
      // The index is narrowed to short; palette controls report indexes in that range.
      mcolor.ColorIndex = (short)colorindex;
    }

    private void SPallete_OnColorSelect(int colorindex)
    {
      GPallete.ClearSelection();
      Pallete.ClearSelection();
      SetLabelColorIndex(labelIndex1, colorindex, false);
      mcolor.ColorIndex = (short)colorindex;
    }

    private void Pallete_OnColorSelect(int colorindex)
    {
      SPallete.ClearSelection();
      GPallete.ClearSelection();
      SetLabelColorIndex(labelIndex1, colorindex, false);
      mcolor.ColorIndex = (short)colorindex;
    }

    /// <summary>
    /// The handlers on the child controls are detached first. base.Dispose then disposes the child
    /// controls themselves through the Controls collection.
    /// </summary>
    protected override void Dispose(bool disposing)
    {
      if (disposing)
      {
        Pallete.OnColorSelect -= new ColorSelectedHandler(Pallete_OnColorSelect);
        SPallete.OnColorSelect -= new ColorSelectedHandler(SPallete_OnColorSelect);
        GPallete.OnColorSelect -= new ColorSelectedHandler(GPallete_OnColorSelect);
        HSLpalette.OnColorChange -= new ColorChangedHandler(HSLpalette_OnColorChange);
        Pallete.DoubleClick -= new EventHandler(Pallete_DoubleClick);
        SPallete.DoubleClick -= new EventHandler(Pallete_DoubleClick);
        GPallete.DoubleClick -= new EventHandler(Pallete_DoubleClick);
        Pallete.OnMouseOverColor -= new ColorSelectedHandler(Pallete_OnMouseOverColor);
        SPallete.OnMouseOverColor -= new ColorSelectedHandler(Pallete_OnMouseOverColor);
        GPallete.OnMouseOverColor -= new ColorSelectedHandler(Pallete_OnMouseOverColor);
        RemoveLostFocus(this);
        if (components != null) components.Dispose();
      }

      base.Dispose(disposing);
    }

    /// <summary>
    /// Every button is re-enabled first, so calling this again with false undoes an earlier hide.
    /// </summary>
    public void ApplyHideButtons(bool HideByLayerByBlock = false, bool HideForeGround = false)
    {
      buttonBL.Enabled = true;
      buttonBB.Enabled = true;
      buttonForGround.Enabled = true;
      if (HideByLayerByBlock)
      {
        buttonBL.Enabled = false;
        buttonBB.Enabled = false;
      }
      if (HideForeGround)
      {
        buttonForGround.Enabled = false;
      }
    }

    /// <summary>
    /// This loads a color into the UI. The special flags are tested in a fixed order, ByLayer,
    /// ByBlock, BackGround and ForGround, and the first one that is set decides the label.
    /// mSelIndex is set without clearing the other strips. tabColor_SelectedIndexChanged clears all
    /// three strips before calling this.
    /// </summary>
    public void SelectColor(vdColor color, bool changePrevColor = true)
    {
      // This resets UserResult so that a Cancel from an earlier session does not carry over.
      UserResult = System.Windows.Forms.DialogResult.OK;
      // prevColor is a copy, not a reference, so Cancel can restore it after mcolor has been
      // edited in place; callers that redisplay the same color pass false to keep the original
      // undo point.
      if (changePrevColor) prevColor.CopyFrom(color);
      // mcolor is the caller's object, not a copy, so every handler below changes the caller's
      // color as soon as the user clicks.
      mcolor = color;
      Alpha = mcolor.AlphaBlending;
      if (mcolor.ByLayer)
      {
        labelIndex1.Text = GlobalizedDictionary.Dictionary["By Layer"];
        SetLabelColor(labelIndex1, SystemColors.Window);
      }
      else if (mcolor.ByBlock)
      {
        labelIndex1.Text = GlobalizedDictionary.Dictionary["By Block"];
        SetLabelColor(labelIndex1, SystemColors.Window);
      }
      else if (mcolor.IsBackGround)
      {
        labelIndex1.Text = GlobalizedDictionary.Dictionary["BackGround"];
        SetLabelColor(labelIndex1, SystemColors.Window);
      }
      else if (mcolor.IsForGround)
      {
        labelIndex1.Text = GlobalizedDictionary.Dictionary["Foreground"];
        SetLabelColor(labelIndex1, SystemColors.Window);
      }
      else
      {
        // For example, index 5 goes to SPallete and 250 goes to GPallete, while 255 and any
        // negative index fall to the full palette strip.
        short index = mcolor.ColorIndex;
        // Indexes 0 to 8 are highlighted in the standard strip and 249 to 254 in the gray strip;
        // every other index, including 9 to 248 and 255, goes to the full palette.
        if (index > -1 && index < 9)
        {
          SPallete.mSelIndex = index;
        }
        else if (index > 248 && index < 255)
        {
          GPallete.mSelIndex = index;
        }
        else
        {
          Pallete.mSelIndex = index;
        }
        // refreshingControls suppresses labelIndex1_TextChanged here, so writing the index into the text box
        // does not run FixMcolor and reparse the color just shown.
        refreshingControls = true;
        SetLabelColorIndex(labelIndex1, mcolor.ColorIndex, false);
        refreshingControls = false;
      }


      // Only a ByColor color switches pages. Index and special colors leave the page that is
      // currently selected. When the page does change, the handler runs twice, once from the event
      // and once from the direct call, and both runs load the same values.
      if (mcolor.ColorFlag == vdColor.ColorType.ByColor)
      {

        // Setting SelectedIndex raises SelectedIndexChanged only when the page actually changes,
        // so the handler is called directly to fill the HSL fields even when the True Color page
        // is already showing.
        tabColor.SelectedIndex = 1;
        labelColor.BackColor = mcolor.SystemColor;
        tabColor_SelectedIndexChanged(this, new System.EventArgs());
      }
    }

    /// <summary>
    /// The getter returns the live edited object. The setter only swaps the reference: unlike
    /// SelectColor, it updates neither the UI nor prevColor nor Alpha.
    /// </summary>
    public vdColor MyColor
    {
      get
      {
        return mcolor;
      }
      set
      {
        mcolor = value;
      }
    }

    #region Component Designer generated code

    /// <summary>
    /// Required method for Designer support - do not modify
    /// the contents of this method with the code editor.
    /// </summary>
    private void InitializeComponent()
    {
      this.tabColor = new System.Windows.Forms.TabControl();
      this.tabIndexColor = new System.Windows.Forms.TabPage();
      this.labelIndex1 = new System.Windows.Forms.TextBox();
      this.buttonForGround = new System.Windows.Forms.Button();
      this.buttonCancelPalette = new System.Windows.Forms.Button();
      this.buttonOKPalette = new System.Windows.Forms.Button();
      this.labelRGB = new System.Windows.Forms.Label();
      this.label2 = new System.Windows.Forms.Label();
      this.labelMouseIndex = new System.Windows.Forms.Label();
      this.label1 = new System.Windows.Forms.Label();
      this.buttonBB = new System.Windows.Forms.Button();
      this.buttonBL = new System.Windows.Forms.Button();
      this.labelPalete = new System.Windows.Forms.Label();
      this.tabTrueColor = new System.Windows.Forms.TabPage();
      this.label7 = new System.Windows.Forms.Label();
      this.nAlpha = new System.Windows.Forms.NumericUpDown();
      this.label8 = new System.Windows.Forms.Label();
      this.labelColor = new System.Windows.Forms.Label();
      this.textRGB = new System.Windows.Forms.TextBox();
      this.buttonCancelHSL = new System.Windows.Forms.Button();
      this.buttonOKHSL = new System.Windows.Forms.Button();
      this.label5 = new System.Windows.Forms.Label();
      this.nLum = new System.Windows.Forms.NumericUpDown();
      this.nSat = new System.Windows.Forms.NumericUpDown();
      this.nHue = new System.Windows.Forms.NumericUpDown();
      this.label4 = new System.Windows.Forms.Label();
      this.label3 = new System.Windows.Forms.Label();
      this.SPallete = new MiviTro.Professional.vdObjects.vdPaletteControl();
      this.Pallete = new MiviTro.Professional.vdObjects.vdPaletteControl();
      this.GPallete = new MiviTro.Professional.vdObjects.vdPaletteControl();
      this.HSLpalette = new MiviTro.Professional.vdObjects.HSLColor();
      this.tabColor.SuspendLayout();
      this.tabIndexColor.SuspendLayout();
      this.tabTrueColor.SuspendLayout();
      ((System.ComponentModel.ISupportInitialize)(this.nAlpha)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.nLum)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.nSat)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.nHue)).BeginInit();
      this.SuspendLayout();
      // 
      // tabColor
      // 
      this.tabColor.Controls.Add(this.tabIndexColor);
      this.tabColor.Controls.Add(this.tabTrueColor);
      this.tabColor.Dock = System.Windows.Forms.DockStyle.Fill;
      this.tabColor.Location = new System.Drawing.Point(0, 0);
      this.tabColor.Name = "tabColor";
      this.tabColor.SelectedIndex = 0;
      this.tabColor.Size = new System.Drawing.Size(395, 426);
      this.tabColor.TabIndex = 0;
      this.tabColor.SelectedIndexChanged += new System.EventHandler(this.tabColor_SelectedIndexChanged);
      // 
      // tabIndexColor
      // 
      this.tabIndexColor.BackColor = System.Drawing.Color.Transparent;
      this.tabIndexColor.Controls.Add(this.SPallete);
      this.tabIndexColor.Controls.Add(this.Pallete);
      this.tabIndexColor.Controls.Add(this.GPallete);
      this.tabIndexColor.Controls.Add(this.labelIndex1);
      this.tabIndexColor.Controls.Add(this.buttonForGround);
      this.tabIndexColor.Controls.Add(this.buttonCancelPalette);
      this.tabIndexColor.Controls.Add(this.buttonOKPalette);
      this.tabIndexColor.Controls.Add(this.labelRGB);
      this.tabIndexColor.Controls.Add(this.label2);
      this.tabIndexColor.Controls.Add(this.labelMouseIndex);
      this.tabIndexColor.Controls.Add(this.label1);
      this.tabIndexColor.Controls.Add(this.buttonBB);
      this.tabIndexColor.Controls.Add(this.buttonBL);
      this.tabIndexColor.Controls.Add(this.labelPalete);
      this.tabIndexColor.ForeColor = System.Drawing.SystemColors.WindowText;
      this.tabIndexColor.Location = new System.Drawing.Point(4, 29);
      this.tabIndexColor.Name = "tabIndexColor";
      this.tabIndexColor.Padding = new System.Windows.Forms.Padding(3);
      this.tabIndexColor.Size = new System.Drawing.Size(387, 393);
      this.tabIndexColor.TabIndex = 0;
      // 
      // labelIndex1
      // 
      this.labelIndex1.Location = new System.Drawing.Point(149, 295);
      this.labelIndex1.Name = "labelIndex1";
      this.labelIndex1.Size = new System.Drawing.Size(222, 26);
      this.labelIndex1.TabIndex = 0;
      this.labelIndex1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
      this.labelIndex1.TextChanged += new System.EventHandler(this.labelIndex1_TextChanged);
      this.labelIndex1.KeyUp += new System.Windows.Forms.KeyEventHandler(this.labelIndex1_KeyUp);
      // 
      // buttonForGround
      // 
      this.buttonForGround.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
      this.buttonForGround.AutoSize = true;
      this.buttonForGround.ForeColor = System.Drawing.SystemColors.WindowText;
      this.buttonForGround.Location = new System.Drawing.Point(250, 205);
      this.buttonForGround.Name = "buttonForGround";
      this.buttonForGround.Size = new System.Drawing.Size(121, 35);
      this.buttonForGround.TabIndex = 1;
      this.buttonForGround.Text = "Forground";
      this.buttonForGround.Click += new System.EventHandler(this.buttonForGround_Click);
      // 
      // buttonCancelPalette
      // 
      this.buttonCancelPalette.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
      this.buttonCancelPalette.ForeColor = System.Drawing.SystemColors.WindowText;
      this.buttonCancelPalette.ImageAlign = System.Drawing.ContentAlignment.BottomLeft;
      this.buttonCancelPalette.Location = new System.Drawing.Point(282, 346);
      this.buttonCancelPalette.Name = "buttonCancelPalette";
      this.buttonCancelPalette.Size = new System.Drawing.Size(89, 35);
      this.buttonCancelPalette.TabIndex = 5;
      this.buttonCancelPalette.Text = "Cancel";
      this.buttonCancelPalette.Click += new System.EventHandler(this.buttonCancelPalette_Click);
      // 
      // buttonOKPalette
      // 
      this.buttonOKPalette.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
      this.buttonOKPalette.ForeColor = System.Drawing.SystemColors.WindowText;
      this.buttonOKPalette.ImageAlign = System.Drawing.ContentAlignment.BottomLeft;
      this.buttonOKPalette.Location = new System.Drawing.Point(206, 346);
      this.buttonOKPalette.Name = "buttonOKPalette";
      this.buttonOKPalette.Size = new System.Drawing.Size(70, 35);
      this.buttonOKPalette.TabIndex = 4;
      this.buttonOKPalette.Text = "Ok";
      this.buttonOKPalette.Click += new System.EventHandler(this.buttonOKPalette_Click);
      // 
      // labelRGB
      // 
      this.labelRGB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
      this.labelRGB.ForeColor = System.Drawing.SystemColors.WindowText;
      this.labelRGB.Location = new System.Drawing.Point(188, 171);
      this.labelRGB.Name = "labelRGB";
      this.labelRGB.Size = new System.Drawing.Size(183, 27);
      this.labelRGB.TabIndex = 14;
      this.labelRGB.Text = "rgb";
      this.labelRGB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
      // 
      // label2
      // 
      this.label2.AutoSize = true;
      this.label2.ForeColor = System.Drawing.SystemColors.WindowText;
      this.label2.Location = new System.Drawing.Point(6, 171);
      this.label2.Name = "label2";
      this.label2.Size = new System.Drawing.Size(89, 20);
      this.label2.TabIndex = 13;
      this.label2.Text = "Index Color";
      // 
      // labelMouseIndex
      // 
      this.labelMouseIndex.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
      this.labelMouseIndex.ForeColor = System.Drawing.SystemColors.WindowText;
      this.labelMouseIndex.Location = new System.Drawing.Point(126, 171);
      this.labelMouseIndex.Name = "labelMouseIndex";
      this.labelMouseIndex.Size = new System.Drawing.Size(34, 27);
      this.labelMouseIndex.TabIndex = 12;
      this.labelMouseIndex.Text = "index";
      this.labelMouseIndex.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
      // 
      // label1
      // 
      this.label1.AutoSize = true;
      this.label1.ForeColor = System.Drawing.SystemColors.WindowText;
      this.label1.Location = new System.Drawing.Point(11, 295);
      this.label1.Name = "label1";
      this.label1.Size = new System.Drawing.Size(113, 20);
      this.label1.TabIndex = 10;
      this.label1.Text = "Selected Color";
      // 
      // buttonBB
      // 
      this.buttonBB.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
      this.buttonBB.AutoSize = true;
      this.buttonBB.ForeColor = System.Drawing.SystemColors.WindowText;
      this.buttonBB.Location = new System.Drawing.Point(250, 248);
      this.buttonBB.Name = "buttonBB";
      this.buttonBB.Size = new System.Drawing.Size(121, 35);
      this.buttonBB.TabIndex = 3;
      this.buttonBB.Text = "By Block";
      this.buttonBB.Click += new System.EventHandler(this.buttonBB_Click);
      // 
      // buttonBL
      // 
      this.buttonBL.AutoSize = true;
      this.buttonBL.ForeColor = System.Drawing.SystemColors.WindowText;
      this.buttonBL.Location = new System.Drawing.Point(149, 248);
      this.buttonBL.Name = "buttonBL";
      this.buttonBL.Size = new System.Drawing.Size(80, 35);
      this.buttonBL.TabIndex = 2;
      this.buttonBL.Text = "By Layer";
      this.buttonBL.Click += new System.EventHandler(this.buttonBL_Click);
      // 
      // labelPalete
      // 
      this.labelPalete.AutoSize = true;
      this.labelPalete.ForeColor = System.Drawing.SystemColors.WindowText;
      this.labelPalete.Location = new System.Drawing.Point(3, 3);
      this.labelPalete.Name = "labelPalete";
      this.labelPalete.Size = new System.Drawing.Size(59, 20);
      this.labelPalete.TabIndex = 0;
      this.labelPalete.Text = "Palette";
      // 
      // tabTrueColor
      // 
      this.tabTrueColor.Controls.Add(this.label7);
      this.tabTrueColor.Controls.Add(this.nAlpha);
      this.tabTrueColor.Controls.Add(this.label8);
      this.tabTrueColor.Controls.Add(this.labelColor);
      this.tabTrueColor.Controls.Add(this.textRGB);
      this.tabTrueColor.Controls.Add(this.buttonCancelHSL);
      this.tabTrueColor.Controls.Add(this.buttonOKHSL);
      this.tabTrueColor.Controls.Add(this.label5);
      this.tabTrueColor.Controls.Add(this.nLum);
      this.tabTrueColor.Controls.Add(this.nSat);
      this.tabTrueColor.Controls.Add(this.nHue);
      this.tabTrueColor.Controls.Add(this.label4);
      this.tabTrueColor.Controls.Add(this.label3);
      this.tabTrueColor.Controls.Add(this.HSLpalette);
      this.tabTrueColor.Location = new System.Drawing.Point(4, 29);
      this.tabTrueColor.Name = "tabTrueColor";
      this.tabTrueColor.Padding = new System.Windows.Forms.Padding(3);
      this.tabTrueColor.Size = new System.Drawing.Size(387, 393);
      this.tabTrueColor.TabIndex = 1;
      this.tabTrueColor.UseVisualStyleBackColor = true;
      // 
      // label7
      // 
      this.label7.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
      this.label7.AutoEllipsis = true;
      this.label7.AutoSize = true;
      this.label7.ForeColor = System.Drawing.SystemColors.WindowText;
      this.label7.Location = new System.Drawing.Point(155, 247);
      this.label7.Name = "label7";
      this.label7.Size = new System.Drawing.Size(95, 20);
      this.label7.TabIndex = 19;
      this.label7.Text = "Transparent";
      // 
      // nAlpha
      // 
      this.nAlpha.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
      this.nAlpha.Increment = new decimal(new int[] {
            5,
            0,
            0,
            0});
      this.nAlpha.Location = new System.Drawing.Point(286, 241);
      this.nAlpha.Maximum = new decimal(new int[] {
            255,
            0,
            0,
            0});
      this.nAlpha.Name = "nAlpha";
      this.nAlpha.Size = new System.Drawing.Size(85, 26);
      this.nAlpha.TabIndex = 4;
      this.nAlpha.ValueChanged += new System.EventHandler(this.nAlpha_ValueChanged);
      // 
      // label8
      // 
      this.label8.AutoSize = true;
      this.label8.ForeColor = System.Drawing.SystemColors.WindowText;
      this.label8.Location = new System.Drawing.Point(9, 296);
      this.label8.Name = "label8";
      this.label8.Size = new System.Drawing.Size(57, 20);
      this.label8.TabIndex = 20;
      this.label8.Text = "R,G,B:";
      // 
      // labelColor
      // 
      this.labelColor.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
      this.labelColor.ForeColor = System.Drawing.SystemColors.WindowText;
      this.labelColor.Location = new System.Drawing.Point(282, 286);
      this.labelColor.Name = "labelColor";
      this.labelColor.Size = new System.Drawing.Size(89, 30);
      this.labelColor.TabIndex = 7;
      this.labelColor.Text = "labelColor";
      // 
      // textRGB
      // 
      this.textRGB.Location = new System.Drawing.Point(107, 290);
      this.textRGB.Name = "textRGB";
      this.textRGB.Size = new System.Drawing.Size(143, 26);
      this.textRGB.TabIndex = 0;
      this.textRGB.TextChanged += new System.EventHandler(this.textRGB_TextChanged);
      // 
      // buttonCancelHSL
      // 
      this.buttonCancelHSL.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
      this.buttonCancelHSL.ForeColor = System.Drawing.SystemColors.WindowText;
      this.buttonCancelHSL.ImageAlign = System.Drawing.ContentAlignment.BottomLeft;
      this.buttonCancelHSL.Location = new System.Drawing.Point(282, 346);
      this.buttonCancelHSL.Name = "buttonCancelHSL";
      this.buttonCancelHSL.Size = new System.Drawing.Size(89, 35);
      this.buttonCancelHSL.TabIndex = 6;
      this.buttonCancelHSL.Text = "Cancel";
      this.buttonCancelHSL.Click += new System.EventHandler(this.buttonCancelHSL_Click);
      // 
      // buttonOKHSL
      // 
      this.buttonOKHSL.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
      this.buttonOKHSL.ForeColor = System.Drawing.SystemColors.WindowText;
      this.buttonOKHSL.ImageAlign = System.Drawing.ContentAlignment.BottomLeft;
      this.buttonOKHSL.Location = new System.Drawing.Point(206, 346);
      this.buttonOKHSL.Name = "buttonOKHSL";
      this.buttonOKHSL.Size = new System.Drawing.Size(70, 35);
      this.buttonOKHSL.TabIndex = 5;
      this.buttonOKHSL.Text = "Ok";
      this.buttonOKHSL.Click += new System.EventHandler(this.buttonOKHSL_Click);
      // 
      // label5
      // 
      this.label5.AutoEllipsis = true;
      this.label5.AutoSize = true;
      this.label5.ForeColor = System.Drawing.SystemColors.WindowText;
      this.label5.Location = new System.Drawing.Point(144, 5);
      this.label5.Name = "label5";
      this.label5.Size = new System.Drawing.Size(20, 20);
      this.label5.TabIndex = 6;
      this.label5.Text = "S";
      // 
      // nLum
      // 
      this.nLum.Location = new System.Drawing.Point(289, 27);
      this.nLum.Name = "nLum";
      this.nLum.Size = new System.Drawing.Size(81, 26);
      this.nLum.TabIndex = 3;
      this.nLum.ValueChanged += new System.EventHandler(this.nLum_ValueChanged);
      // 
      // nSat
      // 
      this.nSat.Location = new System.Drawing.Point(149, 28);
      this.nSat.Name = "nSat";
      this.nSat.Size = new System.Drawing.Size(81, 26);
      this.nSat.TabIndex = 2;
      this.nSat.ValueChanged += new System.EventHandler(this.nSat_ValueChanged);
      // 
      // nHue
      // 
      this.nHue.Location = new System.Drawing.Point(9, 28);
      this.nHue.Maximum = new decimal(new int[] {
            360,
            0,
            0,
            0});
      this.nHue.Name = "nHue";
      this.nHue.Size = new System.Drawing.Size(81, 26);
      this.nHue.TabIndex = 1;
      this.nHue.ValueChanged += new System.EventHandler(this.nHue_ValueChanged);
      // 
      // label4
      // 
      this.label4.AutoEllipsis = true;
      this.label4.AutoSize = true;
      this.label4.ForeColor = System.Drawing.SystemColors.WindowText;
      this.label4.Location = new System.Drawing.Point(280, 5);
      this.label4.Name = "label4";
      this.label4.Size = new System.Drawing.Size(18, 20);
      this.label4.TabIndex = 2;
      this.label4.Text = "L";
      // 
      // label3
      // 
      this.label3.AutoSize = true;
      this.label3.ForeColor = System.Drawing.SystemColors.WindowText;
      this.label3.Location = new System.Drawing.Point(12, 5);
      this.label3.Name = "label3";
      this.label3.Size = new System.Drawing.Size(21, 20);
      this.label3.TabIndex = 1;
      this.label3.Text = "H";
      // 
      // SPallete
      // 
      this.SPallete.Cursor = System.Windows.Forms.Cursors.Cross;
      this.SPallete.Location = new System.Drawing.Point(6, 212);
      this.SPallete.Name = "SPallete";
      this.SPallete.Palette = null;
      this.SPallete.Size = new System.Drawing.Size(209, 28);
      this.SPallete.Style = MiviTro.Professional.vdObjects.PaleteStyle.Standard;
      this.SPallete.TabIndex = 19;
      this.SPallete.TabStop = false;
      // 
      // Pallete
      // 
      this.Pallete.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                  | System.Windows.Forms.AnchorStyles.Right)));
      this.Pallete.Cursor = System.Windows.Forms.Cursors.Cross;
      this.Pallete.Location = new System.Drawing.Point(6, 26);
      this.Pallete.Name = "Pallete";
      this.Pallete.Palette = null;
      this.Pallete.Size = new System.Drawing.Size(365, 132);
      this.Pallete.Style = MiviTro.Professional.vdObjects.PaleteStyle.AllColors;
      this.Pallete.TabIndex = 8;
      this.Pallete.TabStop = false;
      // 
      // GPallete
      // 
      this.GPallete.Cursor = System.Windows.Forms.Cursors.Cross;
      this.GPallete.Location = new System.Drawing.Point(6, 255);
      this.GPallete.Name = "GPallete";
      this.GPallete.Palette = null;
      this.GPallete.Size = new System.Drawing.Size(132, 28);
      this.GPallete.Style = MiviTro.Professional.vdObjects.PaleteStyle.GrayShades;
      this.GPallete.TabIndex = 20;
      this.GPallete.TabStop = false;
      // 
      // HSLpalette
      // 
      this.HSLpalette.CurentColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(0)))), ((int)(((byte)(0)))));
      this.HSLpalette.Hue = -2147483648;
      this.HSLpalette.Location = new System.Drawing.Point(-19, 65);
      this.HSLpalette.Luminance = 200;
      this.HSLpalette.Name = "HSLpalette";
      this.HSLpalette.Saturation = -2147483600;
      this.HSLpalette.Size = new System.Drawing.Size(390, 161);
      this.HSLpalette.TabIndex = 0;
      this.HSLpalette.TabStop = false;
      // 
      // vdColorSelectionControl
      // 
      this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
      this.Controls.Add(this.tabColor);
      this.Name = "vdColorSelectionControl";
      this.Size = new System.Drawing.Size(395, 426);
      this.tabColor.ResumeLayout(false);
      this.tabIndexColor.ResumeLayout(false);
      this.tabIndexColor.PerformLayout();
      this.tabTrueColor.ResumeLayout(false);
      this.tabTrueColor.PerformLayout();
      ((System.ComponentModel.ISupportInitialize)(this.nAlpha)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.nLum)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.nSat)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.nHue)).EndInit();
      this.ResumeLayout(false);

    }
    #endregion

    /// <summary>
    /// Setting labelIndex1.Text here is not suppressed, so TextChanged runs FixMcolor, which
    /// matches the localized "By Layer" text and sets ByLayer. The explicit assignment below sets
    /// it again.
    /// </summary>
    private void buttonBL_Click(object sender, System.EventArgs e)
    {
      SPallete.ClearSelection();
      GPallete.ClearSelection();
      Pallete.ClearSelection();
      labelIndex1.Text = GlobalizedDictionary.Dictionary["By Layer"];
      SetLabelColor(labelIndex1, SystemColors.Window);
      mcolor.ByLayer = true;
    }

    /// <summary>
    /// This is the same sequence as By Layer. FixMcolor matches the localized "By Block" text
    /// before the explicit assignment.
    /// </summary>
    private void buttonBB_Click(object sender, System.EventArgs e)
    {
      SPallete.ClearSelection();
      GPallete.ClearSelection();
      Pallete.ClearSelection();
      labelIndex1.Text = GlobalizedDictionary.Dictionary["By Block"];
      SetLabelColor(labelIndex1, SystemColors.Window);
      mcolor.ByBlock = true;
    }

    /// <summary>
    /// The explicit IsForGround assignment after the text makes the result independent of whether
    /// FixMcolor matched the text.
    /// </summary>
    private void buttonForGround_Click(object sender, System.EventArgs e)
    {
      SPallete.ClearSelection();
      GPallete.ClearSelection();
      Pallete.ClearSelection();
      labelIndex1.Text = GlobalizedDictionary.Dictionary["Foreground"];
      SetLabelColor(labelIndex1, SystemColors.Window);
      mcolor.IsForGround = true;
    }

    /// <summary>
    /// Page 0 converts mcolor to an index color and redisplays it. Page 1 loads the HSL fields from
    /// mcolor without writing mcolor back.
    /// </summary>
    private void tabColor_SelectedIndexChanged(object sender, System.EventArgs e)
    {
      switch (tabColor.SelectedIndex)
      {
        case 0:
          Pallete.ClearSelection();
          SPallete.ClearSelection();
          GPallete.ClearSelection();
          // Switching to the Index Color page snaps a true color to its nearest palette index, so
          // mcolor loses its RGB value once this tab is shown.
          mcolor.ColorIndex = mcolor.GetNearestPaletteIndex();
          // prevColor is left alone here, so Cancel still restores the color from when the control
          // was opened, not the snapped index.
          this.SelectColor(mcolor, false);
          break;
        case 1:
          // refreshingControls suppresses the spinner and RGB text handlers while the True Color page is loaded
          // from mcolor; without it, each spinner assignment would write a partly updated color
          // back into mcolor.
          refreshingControls = true;

          // The HSL control is positioned from mcolor's system color, and the spinners, swatch and
          // RGB text are then read back from it.
          HSLpalette.SelectFromColor(mcolor.SystemColor);
          nHue.Value = (decimal)HSLpalette.Hue;
          nSat.Value = (decimal)HSLpalette.Saturation;
          nLum.Value = (decimal)HSLpalette.Luminance;
          nAlpha.Value = (decimal)Alpha;
          labelColor.BackColor = HSLpalette.CurentColor;

          textRGB.Text = string.Format("{0},{1},{2}",
                                      HSLpalette.CurentColor.R,
                                      HSLpalette.CurentColor.G,
                                      HSLpalette.CurentColor.B);
          refreshingControls = false;
          break;
      }
    }

    

    /// <summary>
    /// Each spinner writes its one component into the HSL control, then reads the combined color
    /// back into the swatch and mcolor.
    /// </summary>
    private void nHue_ValueChanged(object sender, System.EventArgs e)
    {
      if (refreshingControls) return;
      HSLpalette.Hue = (int)nHue.Value;
      labelColor.BackColor = HSLpalette.CurentColor;
      mcolor.FromSystemColor(HSLpalette.CurentColor);
    }

    private void nSat_ValueChanged(object sender, System.EventArgs e)
    {
      if (refreshingControls) return;
      HSLpalette.Saturation = (int)nSat.Value;
      labelColor.BackColor = HSLpalette.CurentColor;
      mcolor.FromSystemColor(HSLpalette.CurentColor);
    }

    private void nLum_ValueChanged(object sender, System.EventArgs e)
    {
      if (refreshingControls) return;
      HSLpalette.Luminance = (int)nLum.Value;
      labelColor.BackColor = HSLpalette.CurentColor;
      mcolor.FromSystemColor(HSLpalette.CurentColor);
    }

    /// <summary>
    /// mcolor already holds the selection from the clicks, so OK only closes the dropdown, sets the
    /// result and reports the index.
    /// </summary>
    private void buttonOKPalette_Click(object sender, EventArgs e)
    {
      if (editorService != null)
        editorService.CloseDropDown();
      UserResult = System.Windows.Forms.DialogResult.OK;
      onSelectColor(mcolor.ColorIndex);
    }

    /// <summary>
    /// All three strip highlights are cleared before the restore, so the palette page no longer
    /// shows the abandoned pick.
    /// </summary>
    private void buttonCancelPalette_Click(object sender, EventArgs e)
    {
      Pallete.ClearSelection();
      SPallete.ClearSelection();
      GPallete.ClearSelection();
      // Cancel copies the saved color back into the caller's object, because earlier clicks have
      // already changed it in place.
      mcolor.CopyFrom(prevColor);
      if (editorService != null)
        editorService.CloseDropDown();
      UserResult = System.Windows.Forms.DialogResult.Cancel;
      // The event is raised after the restore, so listeners receive prevColor's index.
      onSelectColor(mcolor.ColorIndex);
    }

    private void buttonOKHSL_Click(object sender, EventArgs e)
    {
      if (editorService != null)
        editorService.CloseDropDown();
      UserResult = System.Windows.Forms.DialogResult.OK;
      // The RGB text is parsed again on OK so that text typed last wins over the HSL spinners; if
      // parsing fails, mcolor keeps the last HSL value.
      ParseRGBColor();
      onSelectColor(mcolor.ColorIndex);
    }

    private void buttonCancelHSL_Click(object sender, EventArgs e)
    {
      // This is the same restore as the palette Cancel, but the palette selections are left as
      // they are.
      mcolor.CopyFrom(prevColor);
      if (editorService != null)
        editorService.CloseDropDown();
      UserResult = System.Windows.Forms.DialogResult.Cancel;
      onSelectColor(mcolor.ColorIndex);
    }

    /// <summary>
    /// TextChanged already applies each edit. Enter re-applies the current text, which also covers
    /// text that was written while refreshingControls suppressed TextChanged.
    /// </summary>
    private void labelIndex1_KeyUp(object sender, KeyEventArgs e)
    {
      if (e.KeyCode == Keys.Enter)
      {
        FixMcolor();
      }
    }
    /// <summary>
    /// The reserved words are compared case-insensitively against the localized names. Any other
    /// text is read as an index from 0 to 255, and text that is not a number or is out of range is
    /// ignored, so mcolor keeps its previous value.
    /// </summary>
    private void FixMcolor()
    {
      string text = labelIndex1.Text;
      if (labelIndex1.Text.ToLower() == GlobalizedDictionary.Dictionary["By Layer"].ToLower())
      {
        mcolor.ByLayer = true;
        return;
      }
      if (labelIndex1.Text.ToLower() == GlobalizedDictionary.Dictionary["By Block"].ToLower())
      {
        mcolor.ByBlock = true;
        return;
      }
      if (labelIndex1.Text.ToLower() == GlobalizedDictionary.Dictionary["BackGround"].ToLower())
      {
        mcolor.IsBackGround = true;
        return;
      }
      // This looks up "ForeGround", while the rest of the control uses "Foreground".
      if (labelIndex1.Text.ToLower() == GlobalizedDictionary.Dictionary["ForeGround"].ToLower())
      {
        mcolor.IsForGround = true;
        return;
      }
      try
      {
        // For example, "300" parses as a short but fails the range test, "70000" throws an
        // overflow and an empty string throws a format error. The last two are swallowed by the
        // catch, so mcolor keeps its value in all three cases.
        short index = short.Parse(text);
        if (index > -1 && index < 256)
        {
          mcolor.ColorIndex = index;
        }
      }
      catch { }
    }
    private void labelIndex1_TextChanged(object sender, EventArgs e)
    {
      if (refreshingControls) return;
      FixMcolor();
    }

    /// <summary>
    /// Alpha and mcolor.AlphaBlending are both updated, so a later page load shows the same
    /// transparency that was stored.
    /// </summary>
    private void nAlpha_ValueChanged(object sender, EventArgs e)
    {
      if (refreshingControls) return;
      // The color is written again before the alpha so that mcolor is a true color even when the
      // user touches only the transparency.
      mcolor.FromSystemColor(HSLpalette.CurentColor);
      Alpha = (byte)nAlpha.Value;
      mcolor.AlphaBlending = (byte)nAlpha.Value;
    }

    /// <summary>
    /// This accepts exactly three comma-separated integers from 0 to 255, for example "255,128,0",
    /// and returns false without changing anything on any other input. The spinners are set while
    /// refreshingControls may be false, so their handlers also run.
    /// </summary>
    private bool ParseRGBColor()
    {
      // "255,128,0" gives three parts, while "1,2" gives two and is rejected. int.Parse accepts
      // surrounding spaces, so "1, 2, 3" is also accepted.
      string[] RGB = textRGB.Text.Split(new char[] { ',' });
      if (RGB.Length != 3) return false;
      int r, g, b;
      r = 0; g = 0; b = 0;
      try
      {


        r = int.Parse(RGB[0]);
        g = int.Parse(RGB[1]);
        b = int.Parse(RGB[2]);
      }
      catch { return false; }
      // Color.FromArgb throws for components outside 0 to 255, so the range is checked first.
      if (r < 0 || r > 255 || g < 0 || g > 255 || b < 0 || b > 255) return false;
      Color col = Color.FromArgb(r, g, b);
      HSLpalette.SelectFromColor(col);
      labelColor.BackColor = HSLpalette.CurentColor;
      // The spinners are set without the flag, so their handlers push HSL values into the HSL
      // control and mcolor. FromRGB runs last and overwrites mcolor with the exact parsed RGB, so
      // no rounding through HSL remains.
      nHue.Value = (decimal)HSLpalette.Hue;
      nLum.Value = (decimal)HSLpalette.Luminance;
      nSat.Value = (decimal)HSLpalette.Saturation;
      mcolor.FromRGB((byte)r, (byte)g, (byte)b);
      return true;

    }
    /// <summary>
    /// Parsing runs on every keystroke. Partial text such as "255,12" fails and leaves the color
    /// unchanged until the text is complete.
    /// </summary>
    private void textRGB_TextChanged(object sender, EventArgs e)
    {
      if (refreshingControls) return;
      ParseRGBColor();
    }

    /// <summary>
    /// This runs on every parent change. When the control is removed, Parent is null and nothing is
    /// recolored.
    /// </summary>
    protected override void OnParentChanged(EventArgs e)
    {
      // Parent colors are copied only to direct children and to each tab page's direct children.
      // Nested controls keep their own colors.
      bool ApplyParentColors = (VdrawDialogs.ApplyParentColors & VdrawDialogs.ApplyParentColorsEnum.ColorSelection) == VdrawDialogs.ApplyParentColorsEnum.ColorSelection;
      if (this.Parent != null && ApplyParentColors)
      {
        // this.Controls holds only the tab control, so this loop recolors just tabColor; the tab
        // pages' children are covered by the next two loops.
        foreach (System.Windows.Forms.Control ctrl in this.Controls)
        {
          ctrl.BackColor = this.Parent.BackColor;
          ctrl.ForeColor = this.Parent.ForeColor;
        }
        foreach (System.Windows.Forms.Control ctrl in this.tabIndexColor.Controls)
        {
          ctrl.BackColor = this.Parent.BackColor;
          ctrl.ForeColor = this.Parent.ForeColor;
        }
        foreach (System.Windows.Forms.Control ctrl in this.tabTrueColor.Controls)
        {
          ctrl.BackColor = this.Parent.BackColor;
          ctrl.ForeColor = this.Parent.ForeColor;
        }
        this.tabTrueColor.BackColor = this.Parent.BackColor;
        this.tabIndexColor.BackColor = this.Parent.BackColor;
        this.tabIndexColor.ForeColor = this.Parent.ForeColor;
        this.tabTrueColor.ForeColor = this.Parent.ForeColor;
        this.tabColor.BackColor = this.Parent.BackColor;
        this.tabColor.ForeColor = this.Parent.ForeColor;
      }
      base.OnParentChanged(e);
    }
  }
}
