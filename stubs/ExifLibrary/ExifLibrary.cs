// Stand-in for ExifLibrary, which no package registry serves. Own code, written from the
// project's callers (025 HiTag, PictureMarker). The EXIF block itself is decoded and encoded by
// SixLabors.ImageSharp's ExifProfile; this file finds and replaces that block in a JPEG (APP1
// segment) or PNG (eXIf chunk) file, so the picture data is kept byte for byte.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using SixLabors.ImageSharp;
using IS = SixLabors.ImageSharp.Metadata.Profiles.Exif;

namespace ExifLibrary
{
    public enum ExifTag { Unknown, DateTime, GPSLatitude, GPSLongitude, UserComment }

    public static class MathEx
    {
        public struct UFraction32
        {
            public uint Numerator, Denominator;
            public UFraction32(uint numerator, uint denominator) { Numerator = numerator; Denominator = denominator; }
            public UFraction32(float value) : this((uint)Math.Round(Math.Abs(value) * 1000), 1000) { if (Numerator % 1000 == 0) { Numerator /= 1000; Denominator = 1; } }
            public double ToDouble() => Denominator == 0 ? 0 : (double)Numerator / Denominator;
            public override string ToString() => Denominator == 1 ? Numerator.ToString() : Numerator + "/" + Denominator;
        }
    }

    public class ExifProperty
    {
        public ExifProperty(ExifTag tag, object value, string name = null) { Tag = tag; Value = value; Name = name ?? tag.ToString(); }
        public string Name { get; set; }
        public ExifTag Tag { get; set; }
        public object Value { get; set; }
        public override string ToString() => Value?.ToString() ?? "";
    }

    /// <summary>A latitude or longitude as degrees, minutes and seconds.</summary>
    public class GPSLatitudeLongitude : ExifProperty
    {
        public GPSLatitudeLongitude(ExifTag tag, MathEx.UFraction32[] value) : base(tag, value) { }
        public GPSLatitudeLongitude(ExifTag tag, float degrees, float minutes, float seconds)
            : base(tag, new[] { new MathEx.UFraction32(degrees), new MathEx.UFraction32(minutes), new MathEx.UFraction32(seconds) }) { Negative = degrees < 0 || minutes < 0 || seconds < 0; }
        internal bool Negative;
        MathEx.UFraction32 Part(int i) { var v = (MathEx.UFraction32[])Value; return v != null && v.Length > i ? v[i] : default(MathEx.UFraction32); }
        public double ToFloat() => Part(0).ToDouble() + Part(1).ToDouble() / 60 + Part(2).ToDouble() / 3600;
        public override string ToString() => string.Format(CultureInfo.InvariantCulture, "{0:0}°{1:0}'{2:0.###}\"", Part(0).ToDouble(), Part(1).ToDouble(), Part(2).ToDouble());
    }

    public class ExifPropertyCollection : IEnumerable<ExifProperty>
    {
        readonly List<ExifProperty> items = new List<ExifProperty>();
        /// <summary>Adds the property, or replaces the one with the same tag.</summary>
        public void Add(ExifProperty p)
        {
            int i = p.Tag == ExifTag.Unknown ? -1 : items.FindIndex(x => x.Tag == p.Tag);
            if (i < 0) items.Add(p); else items[i] = p;
        }
        public void Add(ExifTag tag, string value) => Add(new ExifProperty(tag, value));
        public void Add(ExifTag tag, DateTime value) => Add(new ExifProperty(tag, value));
        public void Add(ExifTag tag, float degrees, float minutes, float seconds) => Add(new GPSLatitudeLongitude(tag, degrees, minutes, seconds));
        public int Count => items.Count;
        public IEnumerator<ExifProperty> GetEnumerator() => items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => items.GetEnumerator();
    }

    public class ImageFile
    {
        static readonly byte[] PngSignature = { 137, 80, 78, 71, 13, 10, 26, 10 };
        static readonly byte[] ExifHeader = Encoding.ASCII.GetBytes("Exif\0\0");
        const string DateFormat = "yyyy:MM:dd HH:mm:ss";
        byte[] data;
        bool png;
        IS.ExifProfile profile;

        public ExifPropertyCollection Properties { get; } = new ExifPropertyCollection();

        /// <summary>Reads a JPEG or PNG file; other files give an empty property list and cannot be saved.</summary>
        public static ImageFile FromStream(Stream stream)
        {
            var ms = new MemoryStream();
            stream.CopyTo(ms);
            var f = new ImageFile { data = ms.ToArray() };
            f.png = f.data.Length > 8 && f.data.Take(8).SequenceEqual(PngSignature);
            byte[] block = f.png ? f.FindPngExif(out _, out _) : f.FindJpegExif(out _, out _);
            f.profile = block != null ? new IS.ExifProfile(block) : new IS.ExifProfile();
            foreach (var v in f.profile.Values) f.Properties.Add(ToProperty(v));
            foreach (var g in f.Properties.OfType<GPSLatitudeLongitude>())
                g.Negative = f.profile.GetValue(g.Tag == ExifTag.GPSLatitude ? IS.ExifTag.GPSLatitudeRef : IS.ExifTag.GPSLongitudeRef)?.Value is string r && (r == "S" || r == "W");
            return f;
        }

        static ExifProperty ToProperty(IS.IExifValue v)
        {
            object value = v.GetValue();
            // GPS tag 1 shares its number with the interoperability index and would print under that name.
            string name = v.Tag == IS.ExifTag.GPSLatitudeRef ? "GPSLatitudeRef" : v.Tag.ToString();
            if (v.Tag == IS.ExifTag.UserComment) return new ExifProperty(ExifTag.UserComment, value is IS.EncodedString es ? es.Text : value?.ToString() ?? "", name);
            if (v.Tag == IS.ExifTag.DateTime)
                return new ExifProperty(ExifTag.DateTime, DateTime.TryParseExact(value as string, DateFormat, CultureInfo.InvariantCulture, DateTimeStyles.None, out var d) ? (object)d : value, name);
            if ((v.Tag == IS.ExifTag.GPSLatitude || v.Tag == IS.ExifTag.GPSLongitude) && value is Rational[] r)
                return new GPSLatitudeLongitude(v.Tag == IS.ExifTag.GPSLatitude ? ExifTag.GPSLatitude : ExifTag.GPSLongitude,
                    r.Select(x => new MathEx.UFraction32(x.Numerator, x.Denominator)).ToArray()) { Name = name };
            if (value is Array a) value = string.Join(" ", a.Cast<object>());
            return new ExifProperty(ExifTag.Unknown, value, name);
        }

        /// <summary>Writes the file with the current properties into the stream, from its start.</summary>
        public void Save(Stream stream)
        {
            if (profile == null || data == null || !(png || (data.Length > 2 && data[0] == 0xFF && data[1] == 0xD8)))
                throw new NotSupportedException("EXIF can only be written to JPEG and PNG files.");
            foreach (var p in Properties)
            {
                switch (p.Tag)
                {
                    case ExifTag.UserComment:
                        profile.SetValue(IS.ExifTag.UserComment, new IS.EncodedString(IS.EncodedString.CharacterCode.Unicode, p.Value?.ToString() ?? ""));
                        break;
                    case ExifTag.DateTime:
                        profile.SetValue(IS.ExifTag.DateTime, p.Value is DateTime d ? d.ToString(DateFormat, CultureInfo.InvariantCulture) : p.Value?.ToString());
                        break;
                    case ExifTag.GPSLatitude:
                    case ExifTag.GPSLongitude:
                        var lat = p.Tag == ExifTag.GPSLatitude;
                        var v = (MathEx.UFraction32[])p.Value;
                        profile.SetValue(lat ? IS.ExifTag.GPSLatitude : IS.ExifTag.GPSLongitude, v.Select(x => new Rational(x.Numerator, x.Denominator)).ToArray());
                        var neg = (p as GPSLatitudeLongitude)?.Negative ?? false;
                        profile.SetValue(lat ? IS.ExifTag.GPSLatitudeRef : IS.ExifTag.GPSLongitudeRef, lat ? (neg ? "S" : "N") : (neg ? "W" : "E"));
                        break;
                }
            }
            byte[] block = profile.ToByteArray();
            data = png ? ReplacePng(block) : ReplaceJpeg(block);
            stream.Position = 0;
            stream.Write(data, 0, data.Length);
            stream.SetLength(data.Length);
            stream.Flush();
        }

        // JPEG: segments FF xx + 2-byte big-endian length follow the SOI marker up to SOS.
        byte[] FindJpegExif(out int start, out int end)
        {
            start = end = -1;
            int pos = 2;
            while (data.Length > 2 && data[0] == 0xFF && data[1] == 0xD8 && pos + 4 <= data.Length && data[pos] == 0xFF)
            {
                byte marker = data[pos + 1];
                if (marker == 0xDA || marker == 0xD9) break;
                int len = (data[pos + 2] << 8) | data[pos + 3];
                if (marker == 0xE1 && len >= 8 && pos + 2 + len <= data.Length && data.Skip(pos + 4).Take(6).SequenceEqual(ExifHeader))
                {
                    start = pos; end = pos + 2 + len;
                    return data.Skip(pos + 10).Take(len - 8).ToArray();
                }
                pos += 2 + len;
            }
            return null;
        }

        byte[] ReplaceJpeg(byte[] block)
        {
            FindJpegExif(out int start, out int end);
            var rest = start < 0 ? data.Skip(2) : data.Skip(2).Take(start - 2).Concat(data.Skip(end));
            int len = block.Length + 8;
            if (len > 0xFFFF) throw new InvalidOperationException("EXIF block too large for a JPEG segment.");
            var seg = new byte[] { 0xFF, 0xE1, (byte)(len >> 8), (byte)len }.Concat(ExifHeader).Concat(block);
            return new byte[] { 0xFF, 0xD8 }.Concat(seg).Concat(rest).ToArray();
        }

        // PNG: chunks of 4-byte length, 4-byte type, data and CRC follow the signature.
        byte[] FindPngExif(out int start, out int end)
        {
            start = end = -1;
            for (int pos = 8; pos + 12 <= data.Length;)
            {
                int len = (data[pos] << 24) | (data[pos + 1] << 16) | (data[pos + 2] << 8) | data[pos + 3];
                string type = Encoding.ASCII.GetString(data, pos + 4, 4);
                if (type == "eXIf") { start = pos; end = pos + 12 + len; return data.Skip(pos + 8).Take(len).ToArray(); }
                if (type == "IEND" || len < 0) break;
                pos += 12 + len;
            }
            return null;
        }

        byte[] ReplacePng(byte[] block)
        {
            FindPngExif(out int start, out int end);
            var body = start < 0 ? data : data.Take(start).Concat(data.Skip(end)).ToArray();
            int ihdrEnd = 8 + 12 + ((body[8] << 24) | (body[9] << 16) | (body[10] << 8) | body[11]);
            var typed = Encoding.ASCII.GetBytes("eXIf").Concat(block).ToArray();
            uint crc = Crc32(typed);
            var chunk = BigEndian((uint)block.Length).Concat(typed).Concat(BigEndian(crc));
            return body.Take(ihdrEnd).Concat(chunk).Concat(body.Skip(ihdrEnd)).ToArray();
        }

        static byte[] BigEndian(uint v) => new[] { (byte)(v >> 24), (byte)(v >> 16), (byte)(v >> 8), (byte)v };

        static uint Crc32(byte[] bytes)
        {
            uint c = 0xFFFFFFFF;
            foreach (var b in bytes)
            {
                c ^= b;
                for (int k = 0; k < 8; k++) c = (c & 1) != 0 ? 0xEDB88320 ^ (c >> 1) : c >> 1;
            }
            return c ^ 0xFFFFFFFF;
        }
    }
}
