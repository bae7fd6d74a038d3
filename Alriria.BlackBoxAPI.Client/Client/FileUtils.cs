using System;
using System.Collections.Generic;
using System.IO;
using System.Security.Cryptography;
using Ionic.Zip;
using RestSharp;
using System.Linq;

namespace Alriria.BlackBoxAPI.Client.Client
{
    /// <summary>
    /// Utilities for working with files.
    /// </summary>
    public class FileUtils
    {
        /// <summary>
        /// Gets the full path of the alriria directory which contains the cookies and storage folder.
        ///
        /// Use like this: -
        /// String pathToSomethingInsideDir = Path.Combine(FileUtils.getAlririaDirectory(), "something");
        /// FileStream something = File.Open(pathToSomethingInsideDir); 
        ///
        /// </summary>
        /// <returns></returns>
        public static String getAlririaDirectory()
        {
            return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), ApiClient.COMPANY_NAME);
        }


        /// <summary>
        /// Sets the file download location
        /// To restore to default use FileUtils.resetFileDownloadLocation();
        /// </summary>
        /// <param name="apiClient"></param>
        /// <param name="location"></param>
        public static void setFileDownloadLocation(ApiClient apiClient, String location)
        {
            apiClient.fileStorageLocation = location;
        }

        /// <summary>
        /// Resets the file download location to it's default value.
        /// </summary>
        /// <param name="apiClient"></param>
        private static void resetFileDownloadLocation(ApiClient apiClient)
        {
            String appDataPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData);
            apiClient.fileStorageLocation = Path.Combine(appDataPath, ApiClient.COMPANY_NAME,
                ApiClient.PROJECT_NAME, "localstorage");
        }

        /// <summary>
        /// Saves a download IHttpResponse to the temp folder provided in the apiClient's configuration
        /// </summary>
        /// <param name="stream"></param>
        /// <param name="response"></param>
        /// <param name="apiClient"></param>
        /// <exception cref="FileInvalidException">if the downloaded file fails it's MD5 check</exception>
        public static void saveIncomingFileToTemp(Stream stream, IHttpResponse response, ApiClient apiClient)
        {
            String filename = response.Headers.First((header => header.Name.Equals("content-disposition", StringComparison.OrdinalIgnoreCase)))
                .Value.Split(';').First(part => part.Contains(" filename="))
                .Replace("filename=", "")
                .Replace("\"", "")
                .Trim();

            String digest = response.Headers.First((header => header.Name.Equals("digest", StringComparison.OrdinalIgnoreCase))).Value;

            String dir = apiClient.Configuration.TempFolderPath + ApiClient.COMPANY_NAME;
            System.IO.Directory.CreateDirectory(dir);
            String file = resolveInsideDirectory(dir, Path.GetFileName(filename));

            using (var fileStream = File.Create(file))
            {
                try
                {
                    stream.CopyTo(fileStream);
                }
                catch (Exception e)
                {
                    throw new FileCouldNotBeSavedException("Something went wrong saving a file", e);
                }
            }

            checkDowloadedFileIsValid(file, digest);
        }

        /// <summary>
        /// Provide a path to a file to get an MD5 hash in a string format.
        /// </summary>
        /// <param name="pathToFile"></param>
        /// <returns></returns>
        public static String getMD5ForFile(String pathToFile)
        {
            using (var md5 = MD5.Create())
            {
                using (var stream = File.OpenRead(pathToFile))
                {
                    return BitConverter.ToString(md5.ComputeHash(stream)).Replace("-", "").ToLower();
                }
            }
        }

        /// <summary>
        /// Determine whether a File is a .zip or not, if it is a .zip it
        /// will be unzipped and each of it's child files (and therefore md5s) will all be checked and verified. 
        /// Throws a FileInvalidException if an MD5 check fails.
        /// 
        /// </summary>
        /// <param name="pathToFile"></param>
        /// <param name="digest"></param>
        /// <exception cref="FileNotFoundException">If the file does not exist</exception>
        /// <exception cref="FileInvalidException">If the file failed MD5 check</exception>
        public static void checkDowloadedFileIsValid(String pathToFile, String digest)
        {
            //if the file is a zip then checking it requires extracting it
            if (Path.GetExtension(pathToFile).Equals(".zip"))
            {
                String dir = Path.GetDirectoryName(pathToFile);

                using (var zipToUnpack = ZipFile.Read(pathToFile))
                {
                    zipToUnpack.Entries.ToList().ForEach(zipItem =>
                    {
                        var zippedFilePath = resolveInsideDirectory(dir, zipItem.FileName);
                        zipItem.Extract(dir, ExtractExistingFileAction.OverwriteSilently);

                        if (zipItem.Comment != null) md5Check(zippedFilePath, zipItem.Comment);
                    });
                }
            }
            else
            {
                md5Check(pathToFile, digest);
            }
        }

        private static String resolveInsideDirectory(String dir, String relativePath)
        {
            String baseDir = Path.GetFullPath(String.IsNullOrEmpty(dir) ? Directory.GetCurrentDirectory() : dir);
            if (!baseDir.EndsWith(Path.DirectorySeparatorChar.ToString()))
            {
                baseDir += Path.DirectorySeparatorChar;
            }
            String fullPath = Path.GetFullPath(Path.Combine(baseDir, relativePath));
            if (!fullPath.StartsWith(baseDir, StringComparison.OrdinalIgnoreCase))
            {
                throw new FileInvalidException("File path is outside of the target directory");
            }
            return fullPath;
        }

        private static void md5Check(String pathToFile, String digest)
        {
            var md5OfFile = getMD5ForFile(pathToFile);
            if (!md5OfFile.Equals(digest))
            {
                throw new FileInvalidException("File failed md5 check");
            }
        }
    }
}
