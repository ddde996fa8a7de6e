using System.Diagnostics;
using Wisej.Web;
using Microsoft.VisualBasic.CompilerServices;
using System.Drawing;

namespace testsplitter
{
    [DesignerGenerated()]
    public class Window1 : Wisej.Web.Form
    {
        // Required by the Component Designer (obsolete).  To modify, use the Designer.
        private System.ComponentModel.IContainer components;
        private SplitContainer _SplitContainer1;

        internal virtual SplitContainer SplitContainer1
        {
            get
            {
                return _SplitContainer1;
            }

            set
            {
                _SplitContainer1 = value;
            }
        }

        private SplitContainer _SplitContainer2;

        internal virtual SplitContainer SplitContainer2
        {
            get
            {
                return _SplitContainer2;
            }

            set
            {
                _SplitContainer2 = value;
            }
        }

        public Window1()
        {
            InitializeComponent();
        }

        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
                    components.Dispose();
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        // NOTE: The following procedure is required by the Component Designer
        // It can be modified using the Component Designer.  
        // Do not modify it using the code editor.

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            SplitContainer1 = new SplitContainer();
            SplitContainer2 = new SplitContainer();
            ((System.ComponentModel.ISupportInitialize)SplitContainer1).BeginInit();
            SplitContainer1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)SplitContainer2).BeginInit();
            SplitContainer2.SuspendLayout();
            SuspendLayout();
            // 
            // SplitContainer1
            // 
            SplitContainer1.Location = new Point(47, 34);
            SplitContainer1.Name = "SplitContainer1";
            SplitContainer1.Size = new Size(324, 185);
            SplitContainer1.SplitterDistance = 117;
            SplitContainer1.SplitterWidth = 30;
            SplitContainer1.TabIndex = 0;
            // 
            // SplitContainer2
            // 
            SplitContainer2.Location = new Point(47, 241);
            SplitContainer2.Name = "SplitContainer2";
            SplitContainer2.Orientation = Orientation.Horizontal;
            SplitContainer2.Size = new Size(324, 176);
            SplitContainer2.SplitterDistance = 95;
            SplitContainer2.SplitterWidth = 30;
            SplitContainer2.TabIndex = 1;
            // 
            // Window1
            // 
            AutoScaleDimensions = new SizeF(7f, 17f);
            AutoScaleMode = AutoScaleMode.Font;
            ClientSize = new Size(613, 432);
            Controls.Add(SplitContainer2);
            Controls.Add(SplitContainer1);
            Name = "Window1";
            Text = "Window1";
            ((System.ComponentModel.ISupportInitialize)SplitContainer1).EndInit();
            SplitContainer1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)SplitContainer2).EndInit();
            SplitContainer2.ResumeLayout(false);
            ResumeLayout(false);
        }
    }
}
