/*
 * A small dialog that asks for one line of text, prefilled with "NewGroup", and reports the result
 * through public fields that the caller reads after the form closes. The button handlers set their
 * flag and call Close, and the FormClosing handler then settles the final state. OK keeps the
 * typed text in s_Text, while Cancel or any other close leaves s_Text empty with b_Cancel true.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace FC_GUI
{
    public class Txt_Wnd : Form
    {
        
        /// <summary>
        /// Holds the typed text only after OK; every other close empties it.
        /// </summary>
        public string s_Text;
        public bool b_OK;
        public bool b_Cancel;
        /// <summary>
        /// Starts with "NewGroup" and both flags false, so a fresh dialog counts as neither
        /// accepted nor cancelled.
        /// </summary>
        public Txt_Wnd()
        {
            InitializeComponent();
            // This runs after InitializeComponent because _txText is created there, and assigning
            // it earlier would throw NullReferenceException.
            this._txText.Text = "NewGroup";
            b_OK = false;
            b_Cancel = false;
        }

        protected override void Dispose( bool disposing )
        {
            if( disposing && components != null )
            {
                components.Dispose();
            }
            base.Dispose( disposing );
        }

        public void InitializeComponent()
        {
            this._txText = new System.Windows.Forms.TextBox();
            this._btOK = new System.Windows.Forms.Button();
            this._btCancel = new System.Windows.Forms.Button();
            this.label1 = new System.Windows.Forms.Label();
            this.SuspendLayout();
            // 
            // _txText
            // 
            this._txText.Location = new System.Drawing.Point( 43, 21 );
            this._txText.Name = "_txText";
            this._txText.Size = new System.Drawing.Size( 126, 20 );
            this._txText.TabIndex = 0;
            this._txText.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            // 
            // _btOK
            // 
            this._btOK.Location = new System.Drawing.Point( 20, 84 );
            this._btOK.Name = "_btOK";
            this._btOK.Size = new System.Drawing.Size( 63, 28 );
            this._btOK.TabIndex = 1;
            this._btOK.Text = "OK";
            this._btOK.UseVisualStyleBackColor = true;
            this._btOK.Click += new System.EventHandler( this._btOK_Click );
            // 
            // _btCancel
            // 
            this._btCancel.Location = new System.Drawing.Point( 120, 84 );
            this._btCancel.Name = "_btCancel";
            this._btCancel.Size = new System.Drawing.Size( 61, 28 );
            this._btCancel.TabIndex = 2;
            this._btCancel.Text = "Cancel";
            this._btCancel.UseVisualStyleBackColor = true;
            this._btCancel.Click += new System.EventHandler( this._btCancel_Click );
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Font = new System.Drawing.Font( "Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ( (byte)( 0 ) ) );
            this.label1.Location = new System.Drawing.Point( 49, 54 );
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size( 45, 16 );
            this.label1.TabIndex = 3;
            this.label1.Text = "Label ";
            // 
            // Txt_Wnd
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF( 6F, 13F );
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size( 207, 153 );
            this.Controls.Add( this.label1 );
            this.Controls.Add( this._btCancel );
            this.Controls.Add( this._btOK );
            this.Controls.Add( this._txText );
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow;
            this.Name = "Txt_Wnd";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Txt_Wnd";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler( this.Txt_Wnd_FormClosing );
            this.ResumeLayout( false );
            this.PerformLayout();
        }

        public void _btOK_Click(object sender, EventArgs e)
        {
            // s_Text is set before Close because FormClosing runs inside Close and keeps the text
            // only when b_OK is true.
            this.s_Text = this._txText.Text;
            b_OK = true;
            Close();
        }

        public void _btCancel_Click(object sender, EventArgs e)
        {
            s_Text = "";
            b_Cancel = true;
            Close();
        }

        /// <summary>
        /// Any close other than OK, such as the frame's close button, is treated as cancel:
        /// b_Cancel becomes true and s_Text is emptied.
        /// </summary>
        public void Txt_Wnd_FormClosing( object sender, FormClosingEventArgs e )
        {
            if( b_Cancel )
            {
                s_Text = "";
                return;
            }
            if( !b_OK )
            {
                b_Cancel = true;
                s_Text = "";
                return;
            }
        }

        public Label label1;
        public TextBox _txText;
        public Button _btOK;
        public Button _btCancel;
        public System.ComponentModel.Container components;

    }
}
