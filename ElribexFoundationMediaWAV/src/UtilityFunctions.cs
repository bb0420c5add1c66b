using System;
using System.IO;

namespace Elribex.Foundation.Media.WAV
{
    class UtilityFunctions
    {
        /// <summary>
        /// Deletes all files and folders of the a directory.
        /// Returns an empty string on success and a failure reason otherwise.
        /// </summary>
        /// <param name="pPath">Directory to be deleted.</param>
        /// <returns>Empty string or error description.</returns>
        public static string DeleteDir(string pPath)
        {
            // A missing or null path also returns this empty string, so the caller cannot tell it
            // apart from a successful delete.
            string _result = "";

            // does the directory exist?
            if (Directory.Exists(pPath))
            {
                try
                {
                    // Delete all files within the directory first.
                    string[] _myFiles = Directory.GetFiles(pPath);
                    foreach (string _filePath in _myFiles)
                    {
                        File.Delete(_filePath);
                    }

                    // Now delete all directories
                    Directory.Delete(pPath, true);
                }
                catch (Exception e)
                {
                    // Files removed before the failure stay deleted; only the message is reported.
                    _result = e.Message;
                }
            }
            return _result;
        }
    }
}
