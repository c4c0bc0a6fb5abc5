namespace MiviTro.Professional.Dialogs
{
  using MiviTro.Serialize;
  using System;
  using System.Windows.Forms;
  using System.ComponentModel;
  using System.Drawing;

  using MiviTro.Generics;
  using MiviTro.Geometry;
  using MiviTro.Professional.vdPrimaries;
  using MiviTro.Professional.vdFigures;
  using MiviTro.Professional.vdObjects;
  using MiviTro.Professional.Components;
  using MiviTro.Professional.Utilities;
  using MiviTro.Professional.Resources;
  using MiviTro.Actions;

    public partial class frmPDFImport : System.Windows.Forms.Form
    {
        private System.ComponentModel.IContainer components;
        protected System.Windows.Forms.Button butCancel;
        protected System.Windows.Forms.Button butImport;
        protected System.Windows.Forms.ListView lstPages;
        protected System.Windows.Forms.TrackBar trackPreviewSize;
        protected System.Windows.Forms.PropertyGrid propertyGrid1;

    /// <summary>
    /// Clean up any resources being used.
    /// </summary>
    protected override void Dispose( bool disposing )
    {
      if( disposing )
        {
            if(components != null)
                components.Dispose();
        }
        base.Dispose( disposing );
    }

    #region Windows Form Designer generated code
    /// <summary>
    /// Required method for Designer support - do not modify 
    /// the contents of this method with the code editor.
    /// </summary>
    private void InitializeComponent() {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmPDFImport));
            this.lstPages = new System.Windows.Forms.ListView();
            this.trackPreviewSize = new System.Windows.Forms.TrackBar();
            this.butImport = new System.Windows.Forms.Button();
            this.butCancel = new System.Windows.Forms.Button();
            this.propertyGrid1 = new System.Windows.Forms.PropertyGrid();
            ((System.ComponentModel.ISupportInitialize)(this.trackPreviewSize)).BeginInit();
            this.SuspendLayout();
            // 
            // lstPages
            // 
            this.lstPages.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.lstPages.HideSelection = false;
            this.lstPages.Location = new System.Drawing.Point(70, 18);
            this.lstPages.Margin = new System.Windows.Forms.Padding(4, 5, 4, 5);
            this.lstPages.MultiSelect = false;
            this.lstPages.Name = "lstPages";
            this.lstPages.Size = new System.Drawing.Size(610, 625);
            this.lstPages.TabIndex = 2;
            this.lstPages.UseCompatibleStateImageBehavior = false;
            this.lstPages.MouseDoubleClick += new System.Windows.Forms.MouseEventHandler(this.lstPages_MouseDoubleClick);
            // 
            // trackPreviewSize
            // 
            this.trackPreviewSize.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left)));
            this.trackPreviewSize.LargeChange = 1;
            this.trackPreviewSize.Location = new System.Drawing.Point(3, 85);
            this.trackPreviewSize.Margin = new System.Windows.Forms.Padding(4, 5, 4, 5);
            this.trackPreviewSize.Maximum = 3;
            this.trackPreviewSize.Minimum = 1;
            this.trackPreviewSize.Name = "trackPreviewSize";
            this.trackPreviewSize.Orientation = System.Windows.Forms.Orientation.Vertical;
            this.trackPreviewSize.Size = new System.Drawing.Size(69, 375);
            this.trackPreviewSize.TabIndex = 5;
            this.trackPreviewSize.Value = 2;
            this.trackPreviewSize.Scroll += new System.EventHandler(this.trackPreviewSize_Scroll);
            // 
            // butImport
            // 
            this.butImport.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.butImport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.butImport.Location = new System.Drawing.Point(768, 683);
            this.butImport.Margin = new System.Windows.Forms.Padding(4, 5, 4, 5);
            this.butImport.Name = "butImport";
            this.butImport.Size = new System.Drawing.Size(112, 35);
            this.butImport.TabIndex = 1;
            this.butImport.Text = "Import";
            this.butImport.UseVisualStyleBackColor = true;
            this.butImport.Click += new System.EventHandler(this.butImport_Click);
            // 
            // butCancel
            // 
            this.butCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.butCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.butCancel.ImageKey = "(none)";
            this.butCancel.Location = new System.Drawing.Point(890, 683);
            this.butCancel.Margin = new System.Windows.Forms.Padding(4, 5, 4, 5);
            this.butCancel.Name = "butCancel";
            this.butCancel.Size = new System.Drawing.Size(112, 35);
            this.butCancel.TabIndex = 0;
            this.butCancel.Text = "Exit";
            this.butCancel.UseVisualStyleBackColor = true;
            this.butCancel.Click += new System.EventHandler(this.butCancel_Click);
            // 
            // propertyGrid1
            // 
            this.propertyGrid1.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.propertyGrid1.Location = new System.Drawing.Point(687, 18);
            this.propertyGrid1.Name = "propertyGrid1";
            this.propertyGrid1.Size = new System.Drawing.Size(330, 625);
            this.propertyGrid1.TabIndex = 11;
            // 
            // frmPDFImport
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(9F, 20F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1020, 740);
            this.Controls.Add(this.propertyGrid1);
            this.Controls.Add(this.trackPreviewSize);
            this.Controls.Add(this.lstPages);
            this.Controls.Add(this.butImport);
            this.Controls.Add(this.butCancel);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Margin = new System.Windows.Forms.Padding(4, 5, 4, 5);
            this.MinimumSize = new System.Drawing.Size(805, 571);
            this.Name = "frmPDFImport";
            this.Text = "PDF Import";
            this.Load += new System.EventHandler(this.frmPDFImport_Load);
            ((System.ComponentModel.ISupportInitialize)(this.trackPreviewSize)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

    }
    #endregion

  }
}
