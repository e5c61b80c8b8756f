/*
 * Dialog for a species group name: the user types one or picks an existing one from _lbGrpNam, and
 * b_Canceled and DialogResult tell the caller which button ended it.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace FC_GUI
{
    /// <summary>
    /// Species group name dialog. Both buttons end the dialog through DialogResult, which hides
    /// rather than closes, so the caller can read _txGrpNam and b_Canceled afterwards and reuse the same instance.
    /// </summary>
    public class SpeSavAs_Wnd : Form
    {
      
        /// <summary>
        /// Cancel sets this to true and OK sets it to false; closing from the title bar sets
        /// neither, so it keeps its previous value on a reused instance.
        /// </summary>
        public bool b_Canceled;
        public SpeSavAs_Wnd()
        {
            InitializeComponent();
            b_Canceled = false;
        }

        protected override void Dispose( bool disposing )
        {
            // InitializeComponent never assigns components, so without this check Dispose would
            // throw.
            if( disposing && components != null )
            {
                components.Dispose();
            }
            base.Dispose( disposing );
        }

        /// <summary>
        /// The list box starts empty here and nothing in this class fills it.
        /// </summary>
        public void InitializeComponent()
        {
            this._btCancel = new System.Windows.Forms.Button();
            this._lbGrpNam = new System.Windows.Forms.ListBox();
            this._txGrpNam = new System.Windows.Forms.TextBox();
            this._btOK = new System.Windows.Forms.Button();
            this.SuspendLayout();
            // 
            // _btCancel
            // 
            this._btCancel.Location = new System.Drawing.Point( 186, 178 );
            this._btCancel.Name = "_btCancel";
            this._btCancel.Size = new System.Drawing.Size( 61, 28 );
            this._btCancel.TabIndex = 3;
            this._btCancel.Text = "Cancel";
            this._btCancel.UseVisualStyleBackColor = true;
            this._btCancel.Click += new System.EventHandler( this._btCancel_Click );
            // 
            // _lbGrpNam
            // 
            this._lbGrpNam.FormattingEnabled = true;
            this._lbGrpNam.Location = new System.Drawing.Point( 12, 26 );
            this._lbGrpNam.Name = "_lbGrpNam";
            this._lbGrpNam.Size = new System.Drawing.Size( 95, 121 );
            this._lbGrpNam.TabIndex = 36;
            this._lbGrpNam.DoubleClick += new System.EventHandler( this._lbGrpNam_DoubleClick );
            // 
            // _txGrpNam
            // 
            this._txGrpNam.Location = new System.Drawing.Point( 171, 26 );
            this._txGrpNam.Name = "_txGrpNam";
            this._txGrpNam.Size = new System.Drawing.Size( 109, 20 );
            this._txGrpNam.TabIndex = 37;
            // 
            // _btOK
            // 
            this._btOK.Location = new System.Drawing.Point( 46, 178 );
            this._btOK.Name = "_btOK";
            this._btOK.Size = new System.Drawing.Size( 61, 28 );
            this._btOK.TabIndex = 38;
            this._btOK.Text = "OK";
            this._btOK.UseVisualStyleBackColor = true;
            this._btOK.Click += new System.EventHandler( this._btOK_Click );
            // 
            // SpeSavAs_Wnd
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF( 6F, 13F );
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size( 292, 273 );
            this.Controls.Add( this._btOK );
            this.Controls.Add( this._txGrpNam );
            this.Controls.Add( this._lbGrpNam );
            this.Controls.Add( this._btCancel );
            this.Name = "SpeSavAs_Wnd";
            this.Text = "Save Species Group ";
            this.ResumeLayout( false );
            this.PerformLayout();
        }

        public void _btCancel_Click( object sender, EventArgs e )
        {
            // This is set before DialogResult, so the flag is already current when ShowDialog
            // returns.
            b_Canceled = true;
            this.DialogResult = DialogResult.Cancel;
        }

        public void _btOK_Click( object sender, EventArgs e )
        {
            b_Canceled = false;
            this.DialogResult = DialogResult.OK;
        }

        /// <summary>
        /// Double-clicking a listed name copies it into the text box. With nothing selected, the
        /// double-click does nothing.
        /// </summary>
        public void _lbGrpNam_DoubleClick( object sender, EventArgs e )
        {
            if( _lbGrpNam.SelectedItem == null )
            {
                return;
            }
            // This replaces any text already typed.
            this._txGrpNam.Text = _lbGrpNam.SelectedItem.ToString();
        }

        public ComboBox _cb_SpeGrpNam;
        public Button _btCancel;
        public ListBox _lbGrpNam;
        public TextBox _txGrpNam;
        public Button _btOK;
        public System.ComponentModel.Container components;
    }
}
