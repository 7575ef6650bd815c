/*
 * Captures a handwritten signature on an InkCanvas and saves it as a JPEG under the user's roaming
 * application data folder. The view must assign SignInk before Save or Clear runs, since both
 * write strokes to it. Saving renders the canvas to a bitmap, scales it to 200 by 100 pixels and
 * encodes it. It then stores the file path in signPath and raises eventSigned(true). Cancel raises
 * eventSigned(false), and a failed save clears signPath and shows the error text.
 */
using System;
using System.Windows.Controls;
using System.Windows.Ink;
using System.Windows.Media;
using System.Windows.Media.Imaging;
using System.Windows;
using System.Linq.Expressions;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using System.IO;

namespace Palladium.ViewModels.ViewModels.Common
{
    public class SignCanvasViewModel : BaseViewModel
    {
        public delegate void dlgtSigned(bool IsSignSave);
        public event dlgtSigned eventSigned;

		public SignCanvasViewModel()
		{
			this.SaveSignCommand = new RelayCommand(this.SaveSign);
			this.CancelCommand = new RelayCommand(this.CancelSign);
			this.ClearCommand = new RelayCommand(this.ClearSign);
			// Start with an empty stroke set so that the bound Signature is never null.
			this._strokes = new StrokeCollection();
		}

        /// <summary>
        /// Null until the view assigns its canvas; SaveSign and ClearSign dereference it.
        /// </summary>
        public InkCanvas SignInk { get; set; }
        /// <summary>
        /// Full path of the last file written, or null after a failed save.
        /// </summary>
        public String signPath { get; set; }

        private StrokeCollection _strokes;
        public StrokeCollection Signature
        {
            get { return _strokes; }
            set
            {
                _strokes = value;
                RaisePropertyChanged(() => Signature);
            }
        }

        private string _signatureName;
        public string SignatureName
        {
            get { return _signatureName; }
            set
            {
                _signatureName = value;
                RaisePropertyChanged(() => SignatureName);
            }
        }

        public RelayCommand SaveSignCommand { get; set; }
        public RelayCommand CancelCommand { get; set; }
        public RelayCommand ClearCommand { get; set; }

        #region Methods

        private void SaveSign()
        {
            try
            {
                //Save Signature
                string signDirectory = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\Signature\";
                if (!Directory.Exists(signDirectory))
                {
                    Directory.CreateDirectory(signDirectory);
                }

                // The timestamp has second resolution, so two saves within one second target the
                // same name, and FileMode.Create overwrites the first.
                this.signPath = signDirectory + "Signature " + DateTime.Now.ToString("yyyy-MM-dd-HH-mm-ss") + ".jpeg";
                MemoryStream ms = new MemoryStream();
                FileStream file = new FileStream(signPath, FileMode.Create);
                // The current strokes are pushed onto the canvas before rendering so that the
                // image matches what is bound.
                SignInk.Strokes = this.Signature;

                // Width and Height are truncated to int, so 300.7 becomes 300. At 96 DPI one pixel
                // equals one device-independent unit.
                RenderTargetBitmap rtb = new RenderTargetBitmap((int)SignInk.Width, (int)SignInk.Height, 96d, 96d, PixelFormats.Default);
                rtb.Render(SignInk);

                // The scale factors force any size to 200 by 100 pixels. A 400 by 200 canvas
                // scales by 0.5 on both axes, while a square canvas is stretched.
                TransformedBitmap tb = new TransformedBitmap(rtb, new ScaleTransform(200d / rtb.PixelWidth, 100d / rtb.PixelHeight));
                JpegBitmapEncoder encoder = new JpegBitmapEncoder();
                encoder.Frames.Add(BitmapFrame.Create(tb));

                encoder.Save(file);
                file.Close();

                // The event is raised only after the file is closed, so a handler can open the
                // saved image.
                if (eventSigned != null)
                    eventSigned(true);
            }
            catch (Exception ex)
            {
                // Clearing the path keeps callers from using a file name whose save failed.
                signPath = null;
                MessageBox.Show(ex.Message);
            }
        }

        private void ClearSign()
        {
            // A new collection notifies the binding; the canvas is also given it directly so that
            // the strokes disappear at once.
            Signature = new StrokeCollection();
            SignInk.Strokes = Signature;
        }

        private void CancelSign()
        {
            // Cancelling writes no file and leaves signPath as it was.
            if (eventSigned != null)
                eventSigned(false);
        }

        #endregion
    }
}
