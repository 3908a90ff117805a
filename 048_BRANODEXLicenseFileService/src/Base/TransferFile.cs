/*
 * Moves byte arrays to and from files in a given directory. WriteBinaryFile creates or overwrites
 * the target file and reports the outcome as text; on failure it returns the exception message
 * instead of throwing. ReadBinaryFile returns the file's bytes through ConvertStreamToByteBuffer.
 * It returns an empty array when the file is missing or reading fails, so callers cannot tell
 * those cases from an empty file.
 */
using System;
using System.IO;

namespace BRANODEX.LicenseFileService.Base
{
    public class TransferFile
    {
        public string WriteBinaryFile(byte[] fs, string path, string fileName)
        {
            // Path.Combine sits outside the try, so a null path or file name throws to the caller
            // instead of being returned as a message.
            string fullPath = Path.Combine(path, fileName);

            try
            {
                using (var ms = new MemoryStream(fs))
                {
                    // FileMode.Create replaces any existing file of that name.
                    using (var file = new FileStream(fullPath, FileMode.Create))
                    {
                        ms.WriteTo(file);
                        ms.Close();
                        file.Close();
                    }
                }
                // Callers detect success only by comparing against this exact text; any other
                // return value is an exception message.
                return "File has been uploaded successfully";
            }
            catch (Exception ex)
            {
                return ex.Message;
            }
        }

        public byte[] ReadBinaryFile(string path, string fileName)
        {
            string fullPath = Path.Combine(path, fileName);

            if (File.Exists(fullPath))
            {
                try
                {
                    using (var stream = File.OpenRead(fullPath))
                    {
                        return ConvertStreamToByteBuffer(stream);
                    }
                }
                catch (Exception)
                {
                    return new byte[] { };
                }
            }
            else
            {
                return new byte[] { };
            }
        }

        public byte[] ConvertStreamToByteBuffer(System.IO.Stream theStream)
        {
            int b;
            System.IO.MemoryStream tempStream = new System.IO.MemoryStream();

            try
            {
                // ReadByte returns -1 at end of stream and otherwise a value from 0 to 255, so the
                // cast to byte never loses data.
                while ((b = theStream.ReadByte()) != -1)
                {
                    tempStream.WriteByte(((byte)b));
                }

                return tempStream.ToArray();
            }
            finally
            {
                if (tempStream != null)
                {
                    tempStream.Dispose();
                }
            }
        }
    }
}
