namespace MiviTro.Professional.Dialogs
{
    using Resources;
    /// <summary>
    /// Summary description for Password.
    /// </summary>
    [System.Security.Permissions.UIPermissionAttribute( System.Security.Permissions.SecurityAction.Assert, Window = System.Security.Permissions.UIPermissionWindow.AllWindows )]
    [System.Security.Permissions.PermissionSetAttribute( System.Security.Permissions.SecurityAction.Assert, Name = "FullTrust" )]
    public class frmPassword : System.Windows.Forms.Form
    {
        private System.ComponentModel.IContainer components;
        protected System.Windows.Forms.TextBox Password;
        protected System.Windows.Forms.Label label1;
        protected System.Windows.Forms.Label DrawingName;
        protected System.Windows.Forms.Button Ok;
        protected System.Windows.Forms.Button Cancel;
        protected System.Windows.Forms.ToolTip formToolTip;
        public frmPassword()
        {
            //
            // Required for Windows Form Designer support
            //
            this.InitializeComponent();
            this.Ok.Image = ResourcesEx.accept;
            this.Cancel.Image = ResourcesEx.cancel;
		}

        private void InitializeExtra( string drawingname )
        {
            DrawingName.Text = drawingname;
        }

        public static frmPassword Show( string drawingname, System.Windows.Forms.Control ParentControl )
        {
            frmPassword obj = VdrawDialogs.getDialogRes( typeof(frmPassword), null ) as frmPassword;
            obj.InitializeExtra( drawingname );
            VdrawDialogs.ShowDialog( obj, null, ParentControl );
            return obj;
        }

        public string password
        {
            get
            {
                return this.Password.Text;
            }
        }

        private void Ok_Click( object sender, System.EventArgs e )
        {
            this.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.Close();
        }

        private void Cancel_Click( object sender, System.EventArgs e )
        {
            this.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.Close();
        }

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if (disposing)
			{
				if(components != null)
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
            this.components = new System.ComponentModel.Container();
            this.Password = new System.Windows.Forms.TextBox();
            this.label1 = new System.Windows.Forms.Label();
            this.DrawingName = new System.Windows.Forms.Label();
            this.Ok = new System.Windows.Forms.Button();
            this.Cancel = new System.Windows.Forms.Button();
            this.formToolTip = new System.Windows.Forms.ToolTip(this.components);
            this.SuspendLayout();
            // 
            // Password
            // 
            this.Password.Location = new System.Drawing.Point(18, 54);
            this.Password.Margin = new System.Windows.Forms.Padding(4, 5, 4, 5);
            this.Password.Name = "Password";
            this.Password.Size = new System.Drawing.Size(418, 26);
            this.Password.TabIndex = 0;
            this.Password.UseSystemPasswordChar = true;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(18, 14);
            this.label1.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(260, 20);
            this.label1.TabIndex = 1;
            this.label1.Text = "Enter the password for the drawing:";
            // 
            // DrawingName
            // 
            this.DrawingName.AutoSize = true;
            this.DrawingName.Location = new System.Drawing.Point(26, 97);
            this.DrawingName.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.DrawingName.Name = "DrawingName";
            this.DrawingName.Size = new System.Drawing.Size(156, 20);
            this.DrawingName.TabIndex = 2;
            this.DrawingName.Text = "Document File name";
            // 
            // Ok
            // 
            this.Ok.AutoSize = true;
            this.Ok.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.Ok.Location = new System.Drawing.Point(214, 139);
            this.Ok.Margin = new System.Windows.Forms.Padding(4, 5, 4, 5);
            this.Ok.Name = "Ok";
            this.Ok.Size = new System.Drawing.Size(105, 38);
            this.Ok.TabIndex = 3;
            this.Ok.Text = "OK";
            this.formToolTip.SetToolTip(this.Ok, "Confirm password and exit dialog");
            this.Ok.UseVisualStyleBackColor = true;
            this.Ok.Click += new System.EventHandler(this.Ok_Click);
            // 
            // Cancel
            // 
            this.Cancel.AutoSize = true;
            this.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.Cancel.ImageAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.Cancel.Location = new System.Drawing.Point(331, 139);
            this.Cancel.Margin = new System.Windows.Forms.Padding(4, 5, 4, 5);
            this.Cancel.Name = "Cancel";
            this.Cancel.Size = new System.Drawing.Size(105, 38);
            this.Cancel.TabIndex = 4;
            this.Cancel.Text = "Cancel";
            this.formToolTip.SetToolTip(this.Cancel, "Cancel action and exit dialog");
            this.Cancel.UseVisualStyleBackColor = true;
            this.Cancel.Click += new System.EventHandler(this.Cancel_Click);
            // 
            // frmPassword
            // 
            this.AcceptButton = this.Ok;
            this.AccessibleRole = System.Windows.Forms.AccessibleRole.Dialog;
            this.AutoScaleDimensions = new System.Drawing.SizeF(9F, 20F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.Cancel;
            this.ClientSize = new System.Drawing.Size(456, 215);
            this.ControlBox = false;
            this.Controls.Add(this.Cancel);
            this.Controls.Add(this.Ok);
            this.Controls.Add(this.DrawingName);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.Password);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.Margin = new System.Windows.Forms.Padding(4, 5, 4, 5);
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmPassword";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Password";
            this.ResumeLayout(false);
            this.PerformLayout();

        }

		#endregion
	}
}
