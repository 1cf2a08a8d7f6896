namespace WindowsFormsApplication1
{
    partial class NagruzkaCheck
    {
        /// <summary>
        /// Обязательная переменная конструктора.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Освободить все используемые ресурсы.
        /// </summary>
        /// <param name="disposing">истинно, если управляемый ресурс должен быть удален; иначе ложно.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Код, автоматически созданный конструктором форм Windows

        /// <summary>
        /// Требуемый метод для поддержки конструктора — не изменяйте 
        /// содержимое этого метода с помощью редактора кода.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(NagruzkaCheck));
            this.buttonGo = new System.Windows.Forms.Button();
            this.radioAnalysis = new System.Windows.Forms.RadioButton();
            this.radioNagrActions = new System.Windows.Forms.RadioButton();
            this.buttonInfo = new System.Windows.Forms.Button();
            this.radioCheckPlans = new System.Windows.Forms.RadioButton();
            this.toolTip1 = new System.Windows.Forms.ToolTip(this.components);
            this.SuspendLayout();
            // 
            // buttonGo
            // 
            this.buttonGo.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.buttonGo.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.buttonGo.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.buttonGo.Location = new System.Drawing.Point(240, 105);
            this.buttonGo.Name = "buttonGo";
            this.buttonGo.Size = new System.Drawing.Size(75, 40);
            this.buttonGo.TabIndex = 1;
            this.buttonGo.Text = "Запуск";
            this.buttonGo.UseVisualStyleBackColor = true;
            this.buttonGo.Click += new System.EventHandler(this.buttonGo_Click);
            // 
            // radioAnalysis
            // 
            this.radioAnalysis.AutoSize = true;
            this.radioAnalysis.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.radioAnalysis.Location = new System.Drawing.Point(12, 58);
            this.radioAnalysis.Name = "radioAnalysis";
            this.radioAnalysis.Size = new System.Drawing.Size(139, 20);
            this.radioAnalysis.TabIndex = 2;
            this.radioAnalysis.TabStop = true;
            this.radioAnalysis.Text = "Анализ нагрузки";
            this.radioAnalysis.UseVisualStyleBackColor = true;
            // 
            // radioNagrActions
            // 
            this.radioNagrActions.AutoSize = true;
            this.radioNagrActions.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.radioNagrActions.Location = new System.Drawing.Point(12, 32);
            this.radioNagrActions.Name = "radioNagrActions";
            this.radioNagrActions.Size = new System.Drawing.Size(316, 20);
            this.radioNagrActions.TabIndex = 3;
            this.radioNagrActions.TabStop = true;
            this.radioNagrActions.Text = "Восстановление и архивирование нагрузки";
            this.radioNagrActions.UseVisualStyleBackColor = true;
            // 
            // buttonInfo
            // 
            this.buttonInfo.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.buttonInfo.Location = new System.Drawing.Point(12, 4);
            this.buttonInfo.Name = "buttonInfo";
            this.buttonInfo.Size = new System.Drawing.Size(51, 23);
            this.buttonInfo.TabIndex = 4;
            this.buttonInfo.Text = "Инфо";
            this.toolTip1.SetToolTip(this.buttonInfo, "Открыть руководство по использованию программы");
            this.buttonInfo.UseVisualStyleBackColor = true;
            this.buttonInfo.Click += new System.EventHandler(this.buttonInfo_Click);
            // 
            // radioCheckPlans
            // 
            this.radioCheckPlans.AutoSize = true;
            this.radioCheckPlans.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.radioCheckPlans.Location = new System.Drawing.Point(12, 84);
            this.radioCheckPlans.Name = "radioCheckPlans";
            this.radioCheckPlans.Size = new System.Drawing.Size(195, 20);
            this.radioCheckPlans.TabIndex = 5;
            this.radioCheckPlans.TabStop = true;
            this.radioCheckPlans.Text = "Проверка планов кафедр";
            this.radioCheckPlans.UseVisualStyleBackColor = true;
            // 
            // NagruzkaCheck
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(327, 157);
            this.Controls.Add(this.radioCheckPlans);
            this.Controls.Add(this.buttonInfo);
            this.Controls.Add(this.radioNagrActions);
            this.Controls.Add(this.radioAnalysis);
            this.Controls.Add(this.buttonGo);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximumSize = new System.Drawing.Size(350, 200);
            this.Name = "NagruzkaCheck";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Проверка нагрузки";
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Button buttonGo;
        private System.Windows.Forms.RadioButton radioAnalysis;
        private System.Windows.Forms.RadioButton radioNagrActions;
        private System.Windows.Forms.Button buttonInfo;
        private System.Windows.Forms.RadioButton radioCheckPlans;
        private System.Windows.Forms.ToolTip toolTip1;
    }
}
