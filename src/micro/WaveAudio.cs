/*
 * Decodes small PCM WAV files into interleaved float samples and cuts random fragments from them.
 * Decode walks the RIFF chunks, takes format fields from the fmt chunk and the position of the
 * data chunk, then turns 8- or 16-bit mono or stereo samples into floats between -1 and 1.
 * GlitchFragment copies whole frames so channels stay aligned.
 */
using System;
using System.IO;
using System.Text;

namespace Micro;

public static class WaveAudio
{
    /// Independent random start/duration for one broken-machine tick, never a static subset of the utterance.
    public static Pcm GlitchFragment(Pcm source, Random random)
    {
        var frames = source.Samples.Length / source.Channels;
        if (frames < 1) throw new InvalidDataException("Empty quote fragment");
        // The fragment runs 0.08 to 0.70 seconds, with a minimum of 1 frame, capped at the source
        // length; at 22050 Hz a draw of 0.5 gives 22050 × 0.39 = 8599 frames.
        var wanted = Math.Max(1, (int)(source.Rate * (0.08 + random.NextDouble() * 0.62)));
        var length = Math.Min(frames, wanted);
        // The start is chosen so the fragment always fits, and a fragment as long as the source
        // starts at 0.
        var start = random.Next(frames - length + 1);
        var part = new float[length * source.Channels];
        Array.Copy(source.Samples, start * source.Channels, part, 0, part.Length);
        return new(part, source.Channels, source.Rate);
    }

    public static Pcm Decode(byte[] bytes)
    {
        // Accepts 44 bytes (the smallest header) up to 4 MiB.
        if (bytes.Length is < 44 or > 4 * 1024 * 1024) throw new InvalidDataException("Speech WAV size");
        using var stream = new MemoryStream(bytes, false);
        using var reader = new BinaryReader(stream);
        string Four() => Encoding.ASCII.GetString(reader.ReadBytes(4));
        // The declared RIFF size plus its 8-byte header must fit inside the array.
        if (Four() != "RIFF" || reader.ReadUInt32() + 8UL > (uint)bytes.Length || Four() != "WAVE")
            throw new InvalidDataException("Speech WAV header");
        int format = 0, channels = 0, rate = 0, bits = 0, data = 0, size = 0;
        while (stream.Position + 8 <= stream.Length)
        {
            var id = Four();
            var length = reader.ReadUInt32();
            var next = stream.Position + length;
            if (next > stream.Length) throw new InvalidDataException("Truncated speech WAV");
            if (id == "fmt ")
            {
                if (length < 16) throw new InvalidDataException("Speech format size");
                format = reader.ReadUInt16(); channels = reader.ReadUInt16(); rate = reader.ReadInt32();
                // Byte rate and block align are read and discarded.
                reader.ReadInt32(); reader.ReadUInt16(); bits = reader.ReadUInt16();
            }
            if (id == "data") { data = (int)stream.Position; size = (int)length; }
            // RIFF pads odd-length chunks to an even size, so one extra byte is skipped.
            stream.Position = next + (length & 1);
        }
        // Only uncompressed PCM (format 1) is accepted, and the data size must be a whole number
        // of frames.
        if (format != 1 || channels is < 1 or > 2 || rate is < 8000 or > 48000 ||
            bits is not 8 and not 16 || data == 0 || size == 0 || size % (channels * (bits/8)) != 0)
            throw new InvalidDataException("Unsupported speech PCM");
        var count = size / (bits / 8);
        var samples = new float[count];
        stream.Position = data;
        for (var i = 0; i < count; i++)
            samples[i] = bits == 16 ? reader.ReadInt16() / 32768f : (reader.ReadByte() - 128) / 128f;
        return new(samples, channels, rate);
    }

    public readonly struct Pcm
    {
        public readonly float[] Samples;
        public readonly int Channels;
        public readonly int Rate;

        public Pcm(float[] samples, int channels, int rate)
        {
            Samples = samples;
            Channels = channels;
            Rate = rate;
        }
    }
}
