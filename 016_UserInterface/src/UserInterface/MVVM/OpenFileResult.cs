namespace UserInterface.MVVM
{
    /// <summary>
    /// A file chosen in WindowService.ShowOpenFileDialog with its whole content.
    /// </summary>
    public class OpenFileResult
    {
        public string FileName { get; set; }
        public byte[] FileData { get; set; }
    }
}
