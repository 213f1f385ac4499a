/*
 * Loads countries, geographical names and SALB boundaries from small temp files. It checks what
 * each loader keeps, rejects or leaves behind, reading the results through the cached or uncached
 * getters. Write makes each input file, and Level1Of finds a country by its ISO3 code and lists
 * its level 1 boundaries.
 */
using RaltaDex.BLL.Reference;
using System;
using System.Collections.Generic;
using System.IO;
using Xunit;

namespace RaltaDex.Tests
{
    /// <summary>The reference data loaders of the settings dialog and their error paths.</summary>
    public class ReferenceDataTests : DatabaseTest
    {
        private static string Write(params string[] lines)
        {
            string file = Path.GetTempFileName();
            File.WriteAllLines(file, lines);
            return file;
        }

        private static IList<SALB.Level1> Level1Of(string iso3)
        {
            Country country = Country.GetCountries(false).Find(c => c.ISO3Code == iso3);
            return (IList<SALB.Level1>)SALB.Level1.GetBoundaries(country.CountryID, false);
        }

        [Fact]
        public void EmptyLinesAreSkippedAndDuplicatesKeptOnce()
        {
            Country.LoadCountriesFromFile(Write("PER;Peru", "", "  ", "BOL;Bolivia", "PER;Peru"));
            // Blank and whitespace-only lines are skipped, the repeated Peru is kept once, and the
            // list comes back by name, with Bolivia before Peru.
            Assert.Equal(new[] { "Bolivia", "Peru" }, Country.GetCountries(false).ConvertAll(c => c.Name));

            GeographicalData.LoadFromFile(GeographicalData.DataType.District, Write("Rimac", "", "Rimac ", "Callao"));
            // "Rimac " with its trailing space counts as "Rimac", so three names give two
            // districts. Loading districts leaves the state list empty.
            Assert.Equal(2, GeographicalData.GetAll(GeographicalData.DataType.District, false).Count);
            Assert.Empty(GeographicalData.GetAll(GeographicalData.DataType.State, false));

            SALB.LoadSALBFromFile(Write("PER;Lima;Barranco", "", "per;Lima;Barranco", "PER;Lima;Rimac"), Country.GetCountries(false));
            SALB.Level1 lima = Assert.Single(Level1Of("PER"));
            // "per" matches the PER country and repeats Barranco, so Lima holds only Barranco and
            // Rimac.
            Assert.Equal(2, SALB.Level2.GetBoundaries(0, lima.Level1ID, false).Count);
        }

        [Fact]
        public void UnknownCountryStoresNothing()
        {
            Country.LoadCountriesFromFile(Write("PER;Peru"));
            // ARG is not among the loaded countries. The exception leaves even the earlier PER
            // line unstored.
            Assert.Throws<ArgumentException>(() =>
                SALB.LoadSALBFromFile(Write("PER;Lima;Barranco", "ARG;Salta;Cafayate"), Country.GetCountries(false)));
            Assert.Empty(Level1Of("PER"));
        }

        [Fact]
        public void MalformedLineIsAnError()
        {
            Assert.Throws<FormatException>(() => Country.LoadCountriesFromFile(Write("PER;Peru", "BOL")));
            Assert.Throws<FormatException>(() => Country.LoadCountriesFromFile(Write("PER;Peru;x")));
            // With an empty country list, the malformed boundary line still surfaces as a
            // FormatException. Each failing file stores none of its lines, the PER;Peru lines
            // included.
            Assert.Throws<FormatException>(() => SALB.LoadSALBFromFile(Write("PER;;Barranco"), new List<Country>()));
            Assert.Empty(Country.GetCountries(false));
        }

        [Fact]
        public void ClearKeepsTheCountriesThatSalbUses()
        {
            Country.LoadCountriesFromFile(Write("PER;Peru", "BOL;Bolivia"));
            SALB.LoadSALBFromFile(Write("PER;Lima;Barranco"), Country.GetCountries(false));
            // BOL is removed, but PER stays because a SALB boundary still refers to it.
            Country.ClearCountries();
            Assert.Equal("PER", Assert.Single(Country.GetCountries(false)).ISO3Code);

            SALB.ClearAll();
            // Once the boundaries are cleared, PER can be removed too.
            Country.ClearCountries();
            Assert.Empty(Country.GetCountries(false));
        }

        [Fact]
        public void CacheOnlyWhenCachingIsOn()
        {
            GeographicalData.DataType state = GeographicalData.DataType.State;
            // With caching off, each call builds a new list.
            Assert.NotSame(GeographicalData.GetAll(state, true), GeographicalData.GetAll(state, true));
            BLL.Database.CacheReferenceData = true;
            try
            {
                Assert.Same(GeographicalData.GetAll(state, true), GeographicalData.GetAll(state, true));
                GeographicalData.LoadFromFile(state, Write("Lima"));
                // The cached list does not hide the name just loaded from the file.
                Assert.Single(GeographicalData.GetAll(state, true));
            }
            finally
            {
                // CacheReferenceData is static, so it is switched back even when an assertion
                // fails, and later tests run uncached.
                BLL.Database.CacheReferenceData = false;
            }
        }
    }
}
