/*
 * Manages the API client's base path and the cookie container of its RestClient, which is
 * optionally filled with cookies stored on file; set the base path before calling
 * setupCookieContainer.
 */
using System;
using System.Net;

namespace Alriria.BlackBoxAPI.Client.Client
{
    public class GlobalConfiguration : Configuration
    {
        public void setBasePath(String basePath)
        {
            this.BasePath = basePath;
        }

        public void setupCookieContainer()
        {
            CookieContainer cc = new CookieContainer();

            // Swapping in a new container drops any cookies held by the previous one.
            this.ApiClient.RestClient.CookieContainer = cc;

            if (this.ApiClient.Configuration.FileBasedCookieStorage)
            {
                this.ApiClient.readCookiesFromFile().ForEach(cookie =>
                {
                    // Every stored cookie is tied to BasePath; a null or relative BasePath makes
                    // the Uri constructor throw.
                    cc.Add(new Uri(BasePath), cookie);
                });
            }
        }

        public CookieContainer getCookieContainer()
        {
            return this.ApiClient.RestClient.CookieContainer;
        }

        public void setCookieContainer(CookieContainer cc)
        {
            this.ApiClient.RestClient.CookieContainer = cc;
        }
    }
}
