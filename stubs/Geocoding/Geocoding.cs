// Stands in for the Geocoding libraries (IGeocoder, Address, Location, Geocoding.Google.GoogleGeocoder),
// which are not served. Google's geocoding service can't be had here, so the Google geocoder is a
// plain stand-in that finds no match for any query.
using System.Collections.Generic;

namespace Geocoding
{
    /// <summary>Turns an address or place text into the places that match it.</summary>
    public interface IGeocoder
    {
        IEnumerable<Address> Geocode(string address);
    }

    /// <summary>A latitude/longitude pair in decimal degrees.</summary>
    public class Location
    {
        public Location(double latitude, double longitude)
        {
            Latitude = latitude;
            Longitude = longitude;
        }

        public double Latitude { get; }
        public double Longitude { get; }
    }

    /// <summary>A place found by a geocoder.</summary>
    public class Address
    {
        public Address(string formattedAddress, Location coordinates)
        {
            FormattedAddress = formattedAddress;
            Coordinates = coordinates;
        }

        public string FormattedAddress { get; }
        public Location Coordinates { get; }
    }
}

namespace Geocoding.Google
{
    /// <summary>Google's geocoder; the service is out of reach, so every query answers no match.</summary>
    public class GoogleGeocoder : IGeocoder
    {
        public GoogleGeocoder(string apiKey)
        {
            ApiKey = apiKey;
        }

        public string ApiKey { get; }

        public IEnumerable<Address> Geocode(string address)
        {
            return new List<Address>();
        }
    }
}
