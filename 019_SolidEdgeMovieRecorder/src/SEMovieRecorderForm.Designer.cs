using System.Diagnostics;
using System.Resources;
using System.Windows.Forms;
using System.Drawing;
using System.ComponentModel;

namespace SolidEdgeMovieRecorder
{
    partial class SEMovieRecorderForm
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        //Form overrides dispose to clean up the component list.
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        internal TextBox FileNameTextBox;
        private Label FileNameLabel;
        internal ComboBox FormatComboBox;
        private Label MovieFormatLabel;
        private Button StartRecordingButton;
        private Button StopRecordingButton;
        private CheckBox PlayCheckBox;
        private CheckBox AnimationTimelineCheckBox;
        private CheckBox DragComponentCheckBox;
        internal ComboBox CodecComboBox;
        internal Label CodecLabel;
        private GroupBox MovieQualityGroupBox;
        private Label BitRateLabel;
        private TextBox BitRateTextBox;
        internal Label QualityMaxValueLabel;
        internal Label QualityMinValueLabel;
        internal Label QualityLable;
        internal TrackBar QualityTrackBar;
        internal Label FrameRateMaxValueLabel;
        internal Label FrameRateMinValueLabel;
        internal Label FrameRateLabel;
        internal TrackBar FrameRateTrackBar;
        internal Label ResolutionLabel;
        internal ComboBox ResolutionComboBox;
        private Button MovieInformationButton;
        private ToolTip ControlToolTips;
        private TextBox HeightTextBox;
        private Label HeightLabel;
        private TextBox WidthTextBox;
        private Label WidthLabel;
        
        //NOTE: The following procedure is required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.  
        //Do not modify it using the code editor.
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(SEMovieRecorderForm));
            FileNameTextBox = new TextBox();
            FileNameLabel = new Label();
            FormatComboBox = new ComboBox();
            MovieFormatLabel = new Label();
            StartRecordingButton = new Button();
            StopRecordingButton = new Button();
            PlayCheckBox = new CheckBox();
            AnimationTimelineCheckBox = new CheckBox();
            DragComponentCheckBox = new CheckBox();
            CodecComboBox = new ComboBox();
            CodecLabel = new Label();
            MovieQualityGroupBox = new GroupBox();
            HeightTextBox = new TextBox();
            HeightLabel = new Label();
            WidthTextBox = new TextBox();
            WidthLabel = new Label();
            BitRateTextBox = new TextBox();
            BitRateLabel = new Label();
            ResolutionLabel = new Label();
            FrameRateLabel = new Label();
            QualityLable = new Label();
            QualityMaxValueLabel = new Label();
            QualityMinValueLabel = new Label();
            QualityTrackBar = new TrackBar();
            FrameRateMaxValueLabel = new Label();
            FrameRateMinValueLabel = new Label();
            FrameRateTrackBar = new TrackBar();
            ResolutionComboBox = new ComboBox();
            MovieInformationButton = new Button();
            ControlToolTips = new ToolTip(components);
            MovieQualityGroupBox.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)QualityTrackBar).BeginInit();
            ((System.ComponentModel.ISupportInitialize)FrameRateTrackBar).BeginInit();
            SuspendLayout();
            //
            //FileNameTextBox
            //
            FileNameTextBox.AcceptsTab = true;
            FileNameTextBox.Anchor = ((AnchorStyles)((AnchorStyles.Top | AnchorStyles.Left) | AnchorStyles.Right));
            FileNameTextBox.Location = new System.Drawing.Point(12, 108);
            FileNameTextBox.Name = "FileNameTextBox";
            FileNameTextBox.Size = new System.Drawing.Size(346, 20);
            FileNameTextBox.TabIndex = 7;
            //
            //FileNameLabel
            //
            FileNameLabel.AutoSize = true;
            FileNameLabel.Location = new System.Drawing.Point(9, 92);
            FileNameLabel.Name = "FileNameLabel";
            FileNameLabel.Size = new System.Drawing.Size(57, 13);
            FileNameLabel.TabIndex = 6;
            FileNameLabel.Text = "File &Name:";
            //
            //FormatComboBox
            //
            FormatComboBox.Anchor = ((AnchorStyles)((AnchorStyles.Top | AnchorStyles.Left) | AnchorStyles.Right));
            FormatComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            FormatComboBox.FormattingEnabled = true;
            FormatComboBox.Items.AddRange(new object[] {
            "AVI",
            "Windows Media Video (WMV)"});
            FormatComboBox.Location = new System.Drawing.Point(12, 156);
            FormatComboBox.Name = "FormatComboBox";
            FormatComboBox.Size = new System.Drawing.Size(346, 21);
            FormatComboBox.Sorted = true;
            FormatComboBox.TabIndex = 9;
            FormatComboBox.SelectedIndexChanged += FormatComboBox_SelectedIndexChanged;
            //
            //MovieFormatLabel
            //
            MovieFormatLabel.AutoSize = true;
            MovieFormatLabel.Location = new System.Drawing.Point(9, 140);
            MovieFormatLabel.Name = "MovieFormatLabel";
            MovieFormatLabel.Size = new System.Drawing.Size(74, 13);
            MovieFormatLabel.TabIndex = 8;
            MovieFormatLabel.Text = "Movie &Format:";
            //
            //StartRecordingButton
            //
            StartRecordingButton.FlatAppearance.BorderSize = 0;
            StartRecordingButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            StartRecordingButton.Image = (Image)resources.GetObject("StartRecordingButton.Image");
            StartRecordingButton.Location = new System.Drawing.Point(274, 12);
            StartRecordingButton.Name = "StartRecordingButton";
            StartRecordingButton.Size = new System.Drawing.Size(39, 41);
            StartRecordingButton.TabIndex = 4;
            StartRecordingButton.UseVisualStyleBackColor = true;
            StartRecordingButton.Click += StartRecordingButton_Click;
            //
            //StopRecordingButton
            //
            StopRecordingButton.FlatAppearance.BorderSize = 0;
            StopRecordingButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            StopRecordingButton.Image = (Image)resources.GetObject("StopRecordingButton.Image");
            StopRecordingButton.Location = new System.Drawing.Point(319, 12);
            StopRecordingButton.Name = "StopRecordingButton";
            StopRecordingButton.Size = new System.Drawing.Size(39, 41);
            StopRecordingButton.TabIndex = 5;
            StopRecordingButton.UseVisualStyleBackColor = true;
            StopRecordingButton.Click += StopRecordingButton_Click;
            //
            //PlayCheckBox
            //
            PlayCheckBox.AutoSize = true;
            PlayCheckBox.Location = new System.Drawing.Point(12, 12);
            PlayCheckBox.Name = "PlayCheckBox";
            PlayCheckBox.Size = new System.Drawing.Size(114, 17);
            PlayCheckBox.TabIndex = 1;
            PlayCheckBox.Text = "&Play when finished";
            PlayCheckBox.UseVisualStyleBackColor = true;
            //
            //AnimationTimelineCheckBox
            //
            AnimationTimelineCheckBox.AutoSize = true;
            AnimationTimelineCheckBox.Location = new System.Drawing.Point(12, 29);
            AnimationTimelineCheckBox.Name = "AnimationTimelineCheckBox";
            AnimationTimelineCheckBox.Size = new System.Drawing.Size(174, 17);
            AnimationTimelineCheckBox.TabIndex = 2;
            AnimationTimelineCheckBox.Text = "Record &Animation Editor motion";
            AnimationTimelineCheckBox.UseVisualStyleBackColor = true;
            //
            //DragComponentCheckBox
            //
            DragComponentCheckBox.AutoSize = true;
            DragComponentCheckBox.Location = new System.Drawing.Point(12, 46);
            DragComponentCheckBox.Name = "DragComponentCheckBox";
            DragComponentCheckBox.Size = new System.Drawing.Size(178, 17);
            DragComponentCheckBox.TabIndex = 3;
            DragComponentCheckBox.Text = "Record &Drag Component motion";
            DragComponentCheckBox.UseVisualStyleBackColor = true;
            //
            //CodecComboBox
            //
            CodecComboBox.Anchor = ((AnchorStyles)((AnchorStyles.Top | AnchorStyles.Left) | AnchorStyles.Right));
            CodecComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            CodecComboBox.FormattingEnabled = true;
            CodecComboBox.Location = new System.Drawing.Point(12, 200);
            CodecComboBox.Name = "CodecComboBox";
            CodecComboBox.Size = new System.Drawing.Size(346, 21);
            CodecComboBox.Sorted = true;
            CodecComboBox.TabIndex = 11;
            //
            //CodecLabel
            //
            CodecLabel.AutoSize = true;
            CodecLabel.Location = new System.Drawing.Point(9, 184);
            CodecLabel.Name = "CodecLabel";
            CodecLabel.Size = new System.Drawing.Size(104, 13);
            CodecLabel.TabIndex = 10;
            CodecLabel.Text = "Compression &Codec:";
            //
            //MovieQualityGroupBox
            //
            MovieQualityGroupBox.Anchor = ((AnchorStyles)((AnchorStyles.Top | AnchorStyles.Left) | AnchorStyles.Right));
            MovieQualityGroupBox.Controls.Add(HeightTextBox);
            MovieQualityGroupBox.Controls.Add(HeightLabel);
            MovieQualityGroupBox.Controls.Add(WidthTextBox);
            MovieQualityGroupBox.Controls.Add(WidthLabel);
            MovieQualityGroupBox.Controls.Add(BitRateTextBox);
            MovieQualityGroupBox.Controls.Add(BitRateLabel);
            MovieQualityGroupBox.Controls.Add(ResolutionLabel);
            MovieQualityGroupBox.Controls.Add(FrameRateLabel);
            MovieQualityGroupBox.Controls.Add(QualityLable);
            MovieQualityGroupBox.Location = new System.Drawing.Point(13, 237);
            MovieQualityGroupBox.Name = "MovieQualityGroupBox";
            MovieQualityGroupBox.Size = new System.Drawing.Size(345, 282);
            MovieQualityGroupBox.TabIndex = 12;
            MovieQualityGroupBox.TabStop = false;
            MovieQualityGroupBox.Text = "Movie Quality";
            //
            //HeightTextBox
            //
            HeightTextBox.Location = new System.Drawing.Point(229, 62);
            HeightTextBox.Name = "HeightTextBox";
            HeightTextBox.Size = new System.Drawing.Size(100, 20);
            HeightTextBox.TabIndex = 18;
            //
            //HeightLabel
            //
            HeightLabel.AutoSize = true;
            HeightLabel.Location = new System.Drawing.Point(182, 65);
            HeightLabel.Name = "HeightLabel";
            HeightLabel.Size = new System.Drawing.Size(41, 13);
            HeightLabel.TabIndex = 17;
            HeightLabel.Text = "Height:";
            //
            //WidthTextBox
            //
            WidthTextBox.Location = new System.Drawing.Point(59, 62);
            WidthTextBox.Name = "WidthTextBox";
            WidthTextBox.Size = new System.Drawing.Size(100, 20);
            WidthTextBox.TabIndex = 16;
            //
            //WidthLabel
            //
            WidthLabel.AutoSize = true;
            WidthLabel.Location = new System.Drawing.Point(15, 65);
            WidthLabel.Name = "WidthLabel";
            WidthLabel.Size = new System.Drawing.Size(38, 13);
            WidthLabel.TabIndex = 15;
            WidthLabel.Text = "Width:";
            //
            //BitRateTextBox
            //
            BitRateTextBox.AcceptsTab = true;
            BitRateTextBox.Anchor = ((AnchorStyles)((AnchorStyles.Top | AnchorStyles.Left) | AnchorStyles.Right));
            BitRateTextBox.Location = new System.Drawing.Point(6, 253);
            BitRateTextBox.Name = "BitRateTextBox";
            BitRateTextBox.Size = new System.Drawing.Size(333, 20);
            BitRateTextBox.TabIndex = 28;
            //
            //BitRateLabel
            //
            BitRateLabel.AutoSize = true;
            BitRateLabel.Location = new System.Drawing.Point(3, 237);
            BitRateLabel.Name = "BitRateLabel";
            BitRateLabel.Size = new System.Drawing.Size(113, 13);
            BitRateLabel.TabIndex = 27;
            BitRateLabel.Text = "&Bit Rate (bits/second):";
            //
            //ResolutionLabel
            //
            ResolutionLabel.AutoSize = true;
            ResolutionLabel.Location = new System.Drawing.Point(6, 19);
            ResolutionLabel.Name = "ResolutionLabel";
            ResolutionLabel.Size = new System.Drawing.Size(60, 13);
            ResolutionLabel.TabIndex = 13;
            ResolutionLabel.Text = "Resolution:";
            //
            //FrameRateLabel
            //
            FrameRateLabel.AutoSize = true;
            FrameRateLabel.Location = new System.Drawing.Point(6, 99);
            FrameRateLabel.Name = "FrameRateLabel";
            FrameRateLabel.Size = new System.Drawing.Size(71, 13);
            FrameRateLabel.TabIndex = 19;
            FrameRateLabel.Text = "Frame Rate - ";
            //
            //QualityLable
            //
            QualityLable.AutoSize = true;
            QualityLable.Location = new System.Drawing.Point(6, 167);
            QualityLable.Name = "QualityLable";
            QualityLable.Size = new System.Drawing.Size(80, 13);
            QualityLable.TabIndex = 23;
            QualityLable.Text = "Movie Quality - ";
            //
            //QualityMaxValueLabel
            //
            QualityMaxValueLabel.Anchor = ((AnchorStyles)(AnchorStyles.Top | AnchorStyles.Right));
            QualityMaxValueLabel.AutoSize = true;
            QualityMaxValueLabel.Location = new System.Drawing.Point(326, 452);
            QualityMaxValueLabel.Name = "QualityMaxValueLabel";
            QualityMaxValueLabel.Size = new System.Drawing.Size(25, 13);
            QualityMaxValueLabel.TabIndex = 26;
            QualityMaxValueLabel.Text = "100";
            //
            //QualityMinValueLabel
            //
            QualityMinValueLabel.AutoSize = true;
            QualityMinValueLabel.Location = new System.Drawing.Point(29, 452);
            QualityMinValueLabel.Name = "QualityMinValueLabel";
            QualityMinValueLabel.Size = new System.Drawing.Size(13, 13);
            QualityMinValueLabel.TabIndex = 25;
            QualityMinValueLabel.Text = "1";
            //
            //QualityTrackBar
            //
            QualityTrackBar.Anchor = ((AnchorStyles)((AnchorStyles.Top | AnchorStyles.Left) | AnchorStyles.Right));
            QualityTrackBar.Location = new System.Drawing.Point(22, 420);
            QualityTrackBar.Maximum = 100;
            QualityTrackBar.Minimum = 1;
            QualityTrackBar.Name = "QualityTrackBar";
            QualityTrackBar.Size = new System.Drawing.Size(330, 45);
            QualityTrackBar.TabIndex = 24;
            QualityTrackBar.Value = 100;
            QualityTrackBar.ValueChanged += QualityTrackBar_ValueChanged;
            //
            //FrameRateMaxValueLabel
            //
            FrameRateMaxValueLabel.Anchor = ((AnchorStyles)(AnchorStyles.Top | AnchorStyles.Right));
            FrameRateMaxValueLabel.AutoSize = true;
            FrameRateMaxValueLabel.Location = new System.Drawing.Point(326, 384);
            FrameRateMaxValueLabel.Name = "FrameRateMaxValueLabel";
            FrameRateMaxValueLabel.Size = new System.Drawing.Size(25, 13);
            FrameRateMaxValueLabel.TabIndex = 22;
            FrameRateMaxValueLabel.Text = "100";
            //
            //FrameRateMinValueLabel
            //
            FrameRateMinValueLabel.AutoSize = true;
            FrameRateMinValueLabel.Location = new System.Drawing.Point(29, 384);
            FrameRateMinValueLabel.Name = "FrameRateMinValueLabel";
            FrameRateMinValueLabel.Size = new System.Drawing.Size(13, 13);
            FrameRateMinValueLabel.TabIndex = 21;
            FrameRateMinValueLabel.Text = "1";
            //
            //FrameRateTrackBar
            //
            FrameRateTrackBar.Anchor = ((AnchorStyles)((AnchorStyles.Top | AnchorStyles.Left) | AnchorStyles.Right));
            FrameRateTrackBar.LargeChange = 10;
            FrameRateTrackBar.Location = new System.Drawing.Point(22, 352);
            FrameRateTrackBar.Maximum = 100;
            FrameRateTrackBar.Minimum = 1;
            FrameRateTrackBar.Name = "FrameRateTrackBar";
            FrameRateTrackBar.Size = new System.Drawing.Size(330, 45);
            FrameRateTrackBar.SmallChange = 5;
            FrameRateTrackBar.TabIndex = 20;
            FrameRateTrackBar.Value = 7;
            FrameRateTrackBar.ValueChanged += FrameRateTrackBar_ValueChanged;
            //
            //ResolutionComboBox
            //
            ResolutionComboBox.Anchor = ((AnchorStyles)((AnchorStyles.Top | AnchorStyles.Left) | AnchorStyles.Right));
            ResolutionComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            ResolutionComboBox.FormattingEnabled = true;
            ResolutionComboBox.Items.AddRange(new object[] {
            "NTSC",
            "PAL",
            "HD",
            "Full HD",
            "Current View",
            "Custom"});
            ResolutionComboBox.Location = new System.Drawing.Point(22, 272);
            ResolutionComboBox.Name = "ResolutionComboBox";
            ResolutionComboBox.Size = new System.Drawing.Size(330, 21);
            ResolutionComboBox.TabIndex = 14;
            ResolutionComboBox.SelectedIndexChanged += ResolutionComboBox_SelectedIndexChanged;
            //
            //MovieInformationButton
            //
            MovieInformationButton.Location = new System.Drawing.Point(13, 525);
            MovieInformationButton.Name = "MovieInformationButton";
            MovieInformationButton.Size = new System.Drawing.Size(116, 23);
            MovieInformationButton.TabIndex = 29;
            MovieInformationButton.Text = "Movie &Information...";
            MovieInformationButton.UseVisualStyleBackColor = true;
            MovieInformationButton.Click += MovieInformationButton_Click;
            //
            //SEMovieRecorderForm
            //
            AutoScaleDimensions = new System.Drawing.SizeF(6.0f, 13.0f);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            AutoScroll = true;
            ClientSize = new System.Drawing.Size(370, 560);
            Controls.Add(MovieInformationButton);
            Controls.Add(QualityMaxValueLabel);
            Controls.Add(QualityMinValueLabel);
            Controls.Add(QualityTrackBar);
            Controls.Add(FrameRateMaxValueLabel);
            Controls.Add(FrameRateMinValueLabel);
            Controls.Add(FrameRateTrackBar);
            Controls.Add(ResolutionComboBox);
            Controls.Add(MovieQualityGroupBox);
            Controls.Add(CodecLabel);
            Controls.Add(CodecComboBox);
            Controls.Add(DragComponentCheckBox);
            Controls.Add(AnimationTimelineCheckBox);
            Controls.Add(PlayCheckBox);
            Controls.Add(StopRecordingButton);
            Controls.Add(StartRecordingButton);
            Controls.Add(MovieFormatLabel);
            Controls.Add(FormatComboBox);
            Controls.Add(FileNameLabel);
            Controls.Add(FileNameTextBox);
            FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            Icon = (Icon)resources.GetObject("$this.Icon");
            MaximizeBox = false;
            Name = "SEMovieRecorderForm";
            Text = "Solid Edge Movie Recorder";
            FormClosing += SEMovieRecorderForm_FormClosing;
            Load += SEMovieRecorderForm_Load;
            Shown += SEMovieRecorderForm_Shown;
            MovieQualityGroupBox.ResumeLayout(false);
            MovieQualityGroupBox.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)QualityTrackBar).EndInit();
            ((System.ComponentModel.ISupportInitialize)FrameRateTrackBar).EndInit();
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
