/*
 * Builds a maximized content-viewer window and exposes its controls through properties backed by
 * private fields. The window is a five-row, two-column table below a 24-pixel menu strip. The top
 * three rows hold a logo, a read-only text box and a legend panel with viewed and not-viewed
 * counters and a full-screen icon. These rows and the 25-pixel version row are fixed, so in the
 * 576-pixel table the fourth row gets 576 - 260 = 316 pixels. That row holds the notes tree in a
 * 260-pixel left column and a panel stacking a rich text box, web browser, picture box, media
 * player and PDF viewer.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace CBT_Bravavio
{
    public partial class frmcontent : System.Windows.Forms.Form
    {
        /// <summary>
        /// Assigning tvwnotes and picfullscreen here goes through their property setters, which
        /// attach the click handlers. Assigning the backing fields directly would leave those
        /// controls with no handlers.
        /// </summary>
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmcontent));
            Syncfusion.Windows.Forms.PdfViewer.MessageBoxSettings MessageBoxSettings1 = new Syncfusion.Windows.Forms.PdfViewer.MessageBoxSettings();
            Syncfusion.Windows.PdfViewer.PdfViewerPrinterSettings PdfViewerPrinterSettings1 = new Syncfusion.Windows.PdfViewer.PdfViewerPrinterSettings();
            Syncfusion.Windows.Forms.PdfViewer.TextSearchSettings TextSearchSettings1 = new Syncfusion.Windows.Forms.PdfViewer.TextSearchSettings();
            TableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            Panel2 = new System.Windows.Forms.Panel();
            tvwnotes = new System.Windows.Forms.TreeView();
            TextBox1 = new System.Windows.Forms.TextBox();
            Panel1 = new System.Windows.Forms.Panel();
            picfullscreen = new System.Windows.Forms.PictureBox();
            lblbokmarked = new System.Windows.Forms.Label();
            lblnotviewed = new System.Windows.Forms.Label();
            lblnotviewedblack = new System.Windows.Forms.Label();
            lblviewed = new System.Windows.Forms.Label();
            lblviewedgreen = new System.Windows.Forms.Label();
            piclogo = new System.Windows.Forms.PictureBox();
            lblversion = new System.Windows.Forms.Label();
            panelcontent = new System.Windows.Forms.Panel();
            AxWindowsMediaPlayer1 = new AxWMPLib.AxWindowsMediaPlayer();
            lblcontext = new System.Windows.Forms.TextBox();
            pdfvwcontent = new Syncfusion.Windows.Forms.PdfViewer.PdfViewerControl();
            piccontent = new System.Windows.Forms.PictureBox();
            webcontent = new System.Windows.Forms.WebBrowser();
            rtbcontent = new System.Windows.Forms.RichTextBox();
            popupmenu = new System.Windows.Forms.ContextMenuStrip(this.components);
            mnuresetlabs = new System.Windows.Forms.ToolStripMenuItem();
            mnubookmarklab = new System.Windows.Forms.ToolStripMenuItem();
            mnuviewcontent = new System.Windows.Forms.ToolStripMenuItem();
            ToolTip1 = new System.Windows.Forms.ToolTip(this.components);
            MenuStrip1 = new System.Windows.Forms.MenuStrip();
            mnufile = new System.Windows.Forms.ToolStripMenuItem();
            mnuresetallnotes = new System.Windows.Forms.ToolStripMenuItem();
            mnuclearallbookmarks = new System.Windows.Forms.ToolStripMenuItem();
            mnuviewbookmerkednotes = new System.Windows.Forms.ToolStripMenuItem();
            mnuexit = new System.Windows.Forms.ToolStripMenuItem();
            TableLayoutPanel1.SuspendLayout();
            Panel2.SuspendLayout();
            Panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(picfullscreen)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(piclogo)).BeginInit();
            panelcontent.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(AxWindowsMediaPlayer1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(piccontent)).BeginInit();
            popupmenu.SuspendLayout();
            MenuStrip1.SuspendLayout();
            this.SuspendLayout();
            // 
            // TableLayoutPanel1
            // 
            TableLayoutPanel1.ColumnCount = 2;
            TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 260f));
            TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100f));
            TableLayoutPanel1.Controls.Add(Panel2, 0, 3);
            TableLayoutPanel1.Controls.Add(TextBox1, 0, 1);
            TableLayoutPanel1.Controls.Add(Panel1, 0, 2);
            TableLayoutPanel1.Controls.Add(piclogo, 0, 0);
            TableLayoutPanel1.Controls.Add(lblversion, 1, 4);
            TableLayoutPanel1.Controls.Add(panelcontent, 1, 3);
            TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            TableLayoutPanel1.Location = new System.Drawing.Point(0, 24);
            TableLayoutPanel1.Name = "TableLayoutPanel1";
            TableLayoutPanel1.RowCount = 5;
            TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 110f));
            TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 75f));
            TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50f));
            TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100f));
            TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25f));
            TableLayoutPanel1.Size = new System.Drawing.Size(740, 576);
            TableLayoutPanel1.TabIndex = 0;
            // 
            // Panel2
            // 
            Panel2.Controls.Add(tvwnotes);
            Panel2.Dock = System.Windows.Forms.DockStyle.Fill;
            Panel2.Location = new System.Drawing.Point(3, 238);
            Panel2.Name = "Panel2";
            Panel2.Size = new System.Drawing.Size(254, 310);
            Panel2.TabIndex = 15;
            // 
            // tvwnotes
            // 
            tvwnotes.Dock = System.Windows.Forms.DockStyle.Fill;
            tvwnotes.Font = new System.Drawing.Font("Segoe UI", 11.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            tvwnotes.Location = new System.Drawing.Point(0, 0);
            tvwnotes.Name = "tvwnotes";
            tvwnotes.Size = new System.Drawing.Size(254, 310);
            tvwnotes.TabIndex = 14;
            // 
            // TextBox1
            // 
            TextBox1.BackColor = System.Drawing.SystemColors.Window;
            TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            TableLayoutPanel1.SetColumnSpan(TextBox1, 2);
            TextBox1.Dock = System.Windows.Forms.DockStyle.Fill;
            TextBox1.Font = new System.Drawing.Font("Segoe UI", 9.75f, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            TextBox1.Location = new System.Drawing.Point(3, 113);
            TextBox1.Multiline = true;
            TextBox1.Name = "TextBox1";
            TextBox1.ReadOnly = true;
            TextBox1.Size = new System.Drawing.Size(734, 69);
            TextBox1.TabIndex = 12;
            TextBox1.Text = resources.GetString("TextBox1.Text");
            // 
            // Panel1
            // 
            Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            TableLayoutPanel1.SetColumnSpan(Panel1, 2);
            Panel1.Controls.Add(picfullscreen);
            Panel1.Controls.Add(lblbokmarked);
            Panel1.Controls.Add(lblnotviewed);
            Panel1.Controls.Add(lblnotviewedblack);
            Panel1.Controls.Add(lblviewed);
            Panel1.Controls.Add(lblviewedgreen);
            Panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            Panel1.Location = new System.Drawing.Point(3, 188);
            Panel1.Name = "Panel1";
            Panel1.Size = new System.Drawing.Size(734, 44);
            Panel1.TabIndex = 13;
            // 
            // picfullscreen
            // 
            picfullscreen.Anchor = System.Windows.Forms.AnchorStyles.Right;
            picfullscreen.Image = (Image)resources.GetObject("picfullscreen.Image");
            picfullscreen.Location = new System.Drawing.Point(690, 10);
            picfullscreen.Name = "picfullscreen";
            picfullscreen.Size = new System.Drawing.Size(24, 22);
            picfullscreen.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
            picfullscreen.TabIndex = 15;
            picfullscreen.TabStop = false;
            // 
            // lblbokmarked
            // 
            lblbokmarked.AutoSize = true;
            lblbokmarked.Font = new System.Drawing.Font("Segoe UI", 9.75f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            lblbokmarked.ForeColor = System.Drawing.SystemColors.WindowText;
            lblbokmarked.Location = new System.Drawing.Point(332, 10);
            lblbokmarked.Name = "lblbokmarked";
            lblbokmarked.Size = new System.Drawing.Size(201, 17);
            lblbokmarked.TabIndex = 10;
            lblbokmarked.Text = "Notes bookmarked in bold text";
            // 
            // lblnotviewed
            // 
            lblnotviewed.AutoSize = true;
            lblnotviewed.Font = new System.Drawing.Font("Segoe UI", 9.75f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            lblnotviewed.ForeColor = System.Drawing.SystemColors.WindowText;
            lblnotviewed.Location = new System.Drawing.Point(176, 11);
            lblnotviewed.Name = "lblnotviewed";
            lblnotviewed.Size = new System.Drawing.Size(118, 17);
            lblnotviewed.TabIndex = 6;
            lblnotviewed.Text = "Notes not Viewed";
            // 
            // lblnotviewedblack
            // 
            lblnotviewedblack.AutoSize = true;
            lblnotviewedblack.Font = new System.Drawing.Font("Segoe UI", 15.75f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            lblnotviewedblack.ForeColor = System.Drawing.Color.Black;
            lblnotviewedblack.Location = new System.Drawing.Point(141, 1);
            lblnotviewedblack.Name = "lblnotviewedblack";
            lblnotviewedblack.Size = new System.Drawing.Size(29, 30);
            lblnotviewedblack.TabIndex = 5;
            lblnotviewedblack.Text = "--";
            // 
            // lblviewed
            // 
            lblviewed.AutoSize = true;
            lblviewed.Font = new System.Drawing.Font("Segoe UI", 9.75f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            lblviewed.ForeColor = System.Drawing.SystemColors.WindowText;
            lblviewed.Location = new System.Drawing.Point(41, 11);
            lblviewed.Name = "lblviewed";
            lblviewed.Size = new System.Drawing.Size(93, 17);
            lblviewed.TabIndex = 4;
            lblviewed.Text = "Notes Viewed";
            // 
            // lblviewedgreen
            // 
            lblviewedgreen.AutoSize = true;
            lblviewedgreen.Font = new System.Drawing.Font("Segoe UI", 15.75f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            lblviewedgreen.ForeColor = System.Drawing.Color.Navy;
            lblviewedgreen.Location = new System.Drawing.Point(7, 1);
            lblviewedgreen.Name = "lblviewedgreen";
            lblviewedgreen.Size = new System.Drawing.Size(29, 30);
            lblviewedgreen.TabIndex = 1;
            lblviewedgreen.Text = "--";
            // 
            // piclogo
            // 
            piclogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            TableLayoutPanel1.SetColumnSpan(piclogo, 2);
            piclogo.Dock = System.Windows.Forms.DockStyle.Fill;
            piclogo.Location = new System.Drawing.Point(3, 3);
            piclogo.Name = "piclogo";
            piclogo.Size = new System.Drawing.Size(734, 104);
            piclogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
            piclogo.TabIndex = 1;
            piclogo.TabStop = false;
            // 
            // lblversion
            // 
            lblversion.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            lblversion.AutoSize = true;
            lblversion.Font = new System.Drawing.Font("Microsoft Sans Serif", 9f, ((System.Drawing.FontStyle)((System.Drawing.FontStyle.Bold | System.Drawing.FontStyle.Italic))), System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            lblversion.Location = new System.Drawing.Point(519, 551);
            lblversion.Name = "lblversion";
            lblversion.Size = new System.Drawing.Size(218, 15);
            lblversion.TabIndex = 17;
            lblversion.Text = "Content engine version no.: 2.0.0";
            // 
            // panelcontent
            // 
            panelcontent.AutoScroll = true;
            panelcontent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            panelcontent.Controls.Add(lblcontext);
            panelcontent.Controls.Add(pdfvwcontent);
            panelcontent.Controls.Add(AxWindowsMediaPlayer1);
            panelcontent.Controls.Add(piccontent);
            panelcontent.Controls.Add(webcontent);
            panelcontent.Controls.Add(rtbcontent);
            panelcontent.Dock = System.Windows.Forms.DockStyle.Fill;
            panelcontent.Location = new System.Drawing.Point(263, 238);
            panelcontent.Name = "panelcontent";
            panelcontent.Size = new System.Drawing.Size(474, 310);
            panelcontent.TabIndex = 18;
            // 
            // lblcontext
            // 
            lblcontext.BackColor = System.Drawing.SystemColors.Window;
            lblcontext.BorderStyle = System.Windows.Forms.BorderStyle.None;
            lblcontext.Font = new System.Drawing.Font("Segoe UI", 11.25f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            lblcontext.Location = new System.Drawing.Point(7, 3);
            lblcontext.Multiline = true;
            lblcontext.Name = "lblcontext";
            lblcontext.ReadOnly = true;
            lblcontext.Size = new System.Drawing.Size(447, 100);
            lblcontext.TabIndex = 14;
            lblcontext.Text = resources.GetString("lblcontext.Text");
            // 
            // pdfvwcontent
            // 
            pdfvwcontent.CursorMode = Syncfusion.Windows.Forms.PdfViewer.PdfViewerCursorMode.SelectTool;
            pdfvwcontent.EnableContextMenu = true;
            pdfvwcontent.EnableNotificationBar = true;
            pdfvwcontent.HorizontalScrollOffset = 0;
            pdfvwcontent.IsBookmarkEnabled = true;
            pdfvwcontent.IsTextSearchEnabled = true;
            pdfvwcontent.IsTextSelectionEnabled = true;
            this.pdfvwcontent.Location = new System.Drawing.Point(344, 91);
            MessageBoxSettings1.EnableNotification = true;
            this.pdfvwcontent.MessageBoxSettings = MessageBoxSettings1;
            this.pdfvwcontent.MinimumZoomPercentage = 50;
            this.pdfvwcontent.Name = "pdfvwcontent";
            this.pdfvwcontent.PageBorderThickness = 1;
            PdfViewerPrinterSettings1.PageOrientation = Syncfusion.Windows.PdfViewer.PdfViewerPrintOrientation.Auto;
            PdfViewerPrinterSettings1.PageSize = Syncfusion.Windows.PdfViewer.PdfViewerPrintSize.ActualSize;
            PdfViewerPrinterSettings1.PrintLocation = (PointF)(resources.GetObject("PdfViewerPrinterSettings5.PrintLocation") != null ? resources.GetObject("PdfViewerPrinterSettings5.PrintLocation") : new System.Drawing.PointF()) ;
            PdfViewerPrinterSettings1.ShowPrintStatusDialog = true;
            this.pdfvwcontent.PrinterSettings = PdfViewerPrinterSettings1;
            this.pdfvwcontent.ReferencePath = null;
            this.pdfvwcontent.ScrollDisplacementValue = 100;
            this.pdfvwcontent.ShowHorizontalScrollBar = true;
            this.pdfvwcontent.ShowToolBar = true;
            this.pdfvwcontent.ShowVerticalScrollBar = true;
            this.pdfvwcontent.Size = new System.Drawing.Size(84, 71);
            this.pdfvwcontent.SpaceBetweenPages = 8;
            this.pdfvwcontent.TabIndex = 13;
            this.pdfvwcontent.Text = "PdfViewerControl1";
            TextSearchSettings1.CurrentInstanceColor = System.Drawing.Color.FromArgb(127, 255, 171, 64);
            TextSearchSettings1.HighlightAllInstance = true;
            TextSearchSettings1.OtherInstanceColor = System.Drawing.Color.FromArgb(127, 254, 255, 0);
            this.pdfvwcontent.TextSearchSettings = TextSearchSettings1;
            this.pdfvwcontent.ThemeName = "Default";
            this.pdfvwcontent.VerticalScrollOffset = 10;
            this.pdfvwcontent.VisualStyle = Syncfusion.Windows.Forms.PdfViewer.VisualStyle.Default;
            this.pdfvwcontent.ZoomMode = Syncfusion.Windows.Forms.PdfViewer.ZoomMode.Default;
            // 
            // AxWindowsMediaPlayer1
            // 
            this.AxWindowsMediaPlayer1.Enabled = true;
            this.AxWindowsMediaPlayer1.Location = new System.Drawing.Point(166, 190);
            this.AxWindowsMediaPlayer1.Name = "AxWindowsMediaPlayer1";
            this.AxWindowsMediaPlayer1.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("AxWindowsMediaPlayer1.OcxState")));
            this.AxWindowsMediaPlayer1.Size = new System.Drawing.Size(98, 39);
            this.AxWindowsMediaPlayer1.TabIndex = 12;
            // 
            // piccontent
            // 
            this.piccontent.Location = new System.Drawing.Point(16, 175);
            this.piccontent.Name = "piccontent";
            this.piccontent.Size = new System.Drawing.Size(126, 54);
            this.piccontent.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
            this.piccontent.TabIndex = 11;
            this.piccontent.TabStop = false;
            // 
            // webcontent
            // 
            this.webcontent.Location = new System.Drawing.Point(211, 74);
            this.webcontent.MinimumSize = new System.Drawing.Size(20, 20);
            this.webcontent.Name = "webcontent";
            this.webcontent.Size = new System.Drawing.Size(83, 52);
            this.webcontent.TabIndex = 10;
            // 
            // rtbcontent
            // 
            this.rtbcontent.Font = new System.Drawing.Font("Segoe UI", 11.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.rtbcontent.Location = new System.Drawing.Point(7, 74);
            this.rtbcontent.Name = "rtbcontent";
            this.rtbcontent.Size = new System.Drawing.Size(163, 77);
            this.rtbcontent.TabIndex = 9;
            this.rtbcontent.Text = "";
            // 
            // popupmenu
            // 
            this.popupmenu.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuresetlabs,
            this.mnubookmarklab,
            this.mnuviewcontent});
            this.popupmenu.Name = "popupmenu";
            this.popupmenu.Size = new System.Drawing.Size(245, 70);
            // 
            // mnuresetlabs
            // 
            this.mnuresetlabs.Name = "mnuresetlabs";
            this.mnuresetlabs.Size = new System.Drawing.Size(244, 22);
            this.mnuresetlabs.Text = "Reset the notes to default values";
            // 
            // mnubookmarklab
            // 
            this.mnubookmarklab.Name = "mnubookmarklab";
            this.mnubookmarklab.Size = new System.Drawing.Size(244, 22);
            this.mnubookmarklab.Text = "Bookmark notes";
            // 
            // mnuviewcontent
            // 
            this.mnuviewcontent.Name = "mnuviewcontent";
            this.mnuviewcontent.Size = new System.Drawing.Size(244, 22);
            this.mnuviewcontent.Text = "View notes";
            // 
            // ToolTip1
            // 
            this.ToolTip1.AutoPopDelay = 10000;
            this.ToolTip1.InitialDelay = 100;
            this.ToolTip1.IsBalloon = true;
            this.ToolTip1.ReshowDelay = 100;
            // 
            // MenuStrip1
            // 
            this.MenuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnufile});
            this.MenuStrip1.Location = new System.Drawing.Point(0, 0);
            this.MenuStrip1.Name = "MenuStrip1";
            this.MenuStrip1.Size = new System.Drawing.Size(740, 24);
            this.MenuStrip1.TabIndex = 4;
            this.MenuStrip1.Text = "MenuStrip1";
            // 
            // mnufile
            // 
            this.mnufile.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuresetallnotes,
            this.mnuclearallbookmarks,
            this.mnuviewbookmerkednotes,
            this.mnuexit});
            this.mnufile.Name = "mnufile";
            this.mnufile.Size = new System.Drawing.Size(37, 20);
            this.mnufile.Text = "File";
            // 
            // mnuresetallnotes
            // 
            this.mnuresetallnotes.Name = "mnuresetallnotes";
            this.mnuresetallnotes.Size = new System.Drawing.Size(227, 22);
            this.mnuresetallnotes.Text = "Reset all notes";
            // 
            // mnuclearallbookmarks
            // 
            this.mnuclearallbookmarks.Name = "mnuclearallbookmarks";
            this.mnuclearallbookmarks.Size = new System.Drawing.Size(227, 22);
            this.mnuclearallbookmarks.Text = "Clear all bookmarks";
            // 
            // mnuviewbookmerkednotes
            // 
            this.mnuviewbookmerkednotes.Name = "mnuviewbookmerkednotes";
            this.mnuviewbookmerkednotes.Size = new System.Drawing.Size(227, 22);
            this.mnuviewbookmerkednotes.Text = "View bookmarked notes only";
            // 
            // mnuexit
            // 
            this.mnuexit.Name = "mnuexit";
            this.mnuexit.Size = new System.Drawing.Size(227, 22);
            this.mnuexit.Text = "Exit";
            // 
            // frmcontent
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.SystemColors.Window;
            this.ClientSize = new System.Drawing.Size(740, 600);
            this.Controls.Add(TableLayoutPanel1);
            this.Controls.Add(MenuStrip1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "frmcontent";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Content Engine";
            this.WindowState = System.Windows.Forms.FormWindowState.Maximized;
            TableLayoutPanel1.ResumeLayout(false);
            TableLayoutPanel1.PerformLayout();
            Panel2.ResumeLayout(false);
            Panel1.ResumeLayout(false);
            Panel1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(picfullscreen)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(piclogo)).EndInit();
            panelcontent.ResumeLayout(false);
            panelcontent.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(AxWindowsMediaPlayer1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(piccontent)).EndInit();
            popupmenu.ResumeLayout(false);
            MenuStrip1.ResumeLayout(false);
            MenuStrip1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        /// <summary>
        /// Every control property in this class follows this shape: a plain getter and a setter
        /// marked Synchronized, which makes the setter take a lock on the form instance. The getter
        /// takes no lock.
        /// </summary>
        internal virtual TableLayoutPanel TableLayoutPanel1
        {
            get
            {
                return _TableLayoutPanel1;
            }
            // Reads do not wait on this lock. Only concurrent setter calls on the same form are
            // serialized.
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TableLayoutPanel1 = value;
            }
        }
        internal virtual TreeView tvwnotes
        {
            get
            {
                return _tvwnotes;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // A fresh delegate is built on each call, yet the removal below still matches.
                // Delegate equality compares target and method, so this delegate equals the one
                // added for the same handler on this form.
                TreeNodeMouseClickEventHandler TreeNodeMouseClickEventHandler1 = new TreeNodeMouseClickEventHandler(tvwnotes_NodeMouseClick);
                // Detach from the outgoing tree first, so a replaced TreeView no longer calls
                // tvwnotes_NodeMouseClick. On the first assignment the field is null and this
                // step is skipped.
                if (_tvwnotes != null)
                {
                    _tvwnotes.NodeMouseClick -= TreeNodeMouseClickEventHandler1;
                }

                // Assigning null reaches this point after the detach and leaves the property
                // empty. The null check below then skips the attach, so null unhooks the old tree.
                _tvwnotes = value;
                if (_tvwnotes != null)
                {
                    // The attach comes after the swap so the handler lands on the new tree. If the
                    // same tree is assigned twice, the old copy is removed and one is added back,
                    // so a node click still calls tvwnotes_NodeMouseClick once, not twice.
                    _tvwnotes.NodeMouseClick += TreeNodeMouseClickEventHandler1;
                }
            }
        }
        internal virtual PictureBox piclogo
        {
            get
            {
                return _piclogo;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _piclogo = value;
            }
        }
        internal virtual TextBox TextBox1
        {
            get
            {
                return _TextBox1;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TextBox1 = value;
            }
        }
        internal virtual Panel Panel1
        {
            get
            {
                return _Panel1;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Panel1 = value;
            }
        }
        /// <summary>
        /// This and tvwnotes are the only properties in this class whose setters subscribe to
        /// events. Every other setter just stores the field.
        /// </summary>
        internal virtual PictureBox picfullscreen
        {
            get
            {
                return _picfullscreen;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // This uses the same detach, swap and attach order as tvwnotes. The difference
                // is that Click uses a plain EventHandler.
                EventHandler EventHandler1 = new EventHandler(picfullscreen_Click);
                if (_picfullscreen != null)
                {
                    _picfullscreen.Click -= EventHandler1;
                }

                // When the same PictureBox is assigned again, it keeps exactly one Click
                // subscription, as with tvwnotes.
                _picfullscreen = value;
                if (_picfullscreen != null)
                {
                    _picfullscreen.Click += EventHandler1;
                }
            }
        }
        internal virtual Label lblbokmarked
        {
            get
            {
                return _lblbokmarked;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _lblbokmarked = value;
            }
        }
        internal virtual Label lblnotviewed
        {
            get
            {
                return _lblnotviewed;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _lblnotviewed = value;
            }
        }
        internal virtual Label lblnotviewedblack
        {
            get
            {
                return _lblnotviewedblack;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _lblnotviewedblack = value;
            }
        }
        internal virtual Label lblviewed
        {
            get
            {
                return _lblviewed;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _lblviewed = value;
            }
        }
        internal virtual Label lblviewedgreen
        {
            get
            {
                return _lblviewedgreen;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _lblviewedgreen = value;
            }
        }
        internal virtual Label lblversion
        {
            get
            {
                return _lblversion;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _lblversion = value;
            }
        }
        /// <summary>
        /// This setter swaps only the reference. The viewer controls added to the old panel stay
        /// children of that panel and do not move to a new one.
        /// </summary>
        internal virtual Panel panelcontent
        {
            get
            {
                return _panelcontent;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _panelcontent = value;
            }
        }
        /// <summary>
        /// The ActiveX media player finishes setup in the EndInit call in InitializeComponent,
        /// after its saved OcxState is applied. A player assigned here later does not go through
        /// that sequence.
        /// </summary>
        internal virtual AxWMPLib.AxWindowsMediaPlayer AxWindowsMediaPlayer1
        {
            get
            {
                return _AxWindowsMediaPlayer1;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _AxWindowsMediaPlayer1 = value;
            }
        }
        internal virtual PictureBox piccontent
        {
            get
            {
                return _piccontent;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _piccontent = value;
            }
        }
        internal virtual WebBrowser webcontent
        {
            get
            {
                return _webcontent;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _webcontent = value;
            }
        }
        internal virtual RichTextBox rtbcontent
        {
            get
            {
                return _rtbcontent;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _rtbcontent = value;
            }
        }
        /// <summary>
        /// The menu's three items are added in InitializeComponent, but this setter attaches no
        /// handlers to them or to the menu. Assigning a new ContextMenuStrip here does not carry
        /// those items over.
        /// </summary>
        internal virtual ContextMenuStrip popupmenu
        {
            get
            {
                return _popupmenu;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _popupmenu = value;
            }
        }
    }
}
