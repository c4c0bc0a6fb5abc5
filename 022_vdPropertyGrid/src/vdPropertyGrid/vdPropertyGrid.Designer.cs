namespace vdPropertyGrid
{
    partial class vdPropertyGrid
    {
        /// <summary> 
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        #region Component Designer generated code

        /// <summary> 
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.SelectedItems = new System.Windows.Forms.ComboBox();
            this.pg = new System.Windows.Forms.PropertyGrid();
            this.SuspendLayout();

            this.SelectedItems.Dock = System.Windows.Forms.DockStyle.Top;
            this.SelectedItems.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.SelectedItems.FormattingEnabled = true;
            this.SelectedItems.Location = new System.Drawing.Point(0, 0);
            this.SelectedItems.Name = "SelectedItems";
            this.SelectedItems.Size = new System.Drawing.Size(304, 21);
            this.SelectedItems.TabIndex = 1;
            this.SelectedItems.DropDown += new System.EventHandler(this.SelectedItems_DropDown);
            this.SelectedItems.SelectedIndexChanged += new System.EventHandler(this.SelectedItems_SelectedIndexChanged);

            this.pg.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pg.Font = new System.Drawing.Font("Microsoft Sans Serif", 12.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.pg.Location = new System.Drawing.Point(0, 27);
            this.pg.Name = "pg";
            this.pg.Size = new System.Drawing.Size(304, 288);
            this.pg.TabIndex = 0;
            this.pg.PropertyValueChanged += new System.Windows.Forms.PropertyValueChangedEventHandler(this.pg_PropertyValueChanged);
            this.pg.SelectedGridItemChanged += new System.Windows.Forms.SelectedGridItemChangedEventHandler(this.pg_SelectedGridItemChanged);

            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.SelectedItems);
            this.Controls.Add(this.pg);
            this.Name = "vdPropertyGrid";
            this.Size = new System.Drawing.Size(304, 315);
            this.ResumeLayout(false);
        }

        #endregion
        private System.Windows.Forms.PropertyGrid pg;
        private System.Windows.Forms.ComboBox SelectedItems;
    }


}
