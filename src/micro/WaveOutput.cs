using System;
using UnityEngine;

namespace Micro {
    /// <summary>Plays decoded PCM through the engine's audio, one sound at a time.</summary>
    sealed class WaveOutput : IDisposable {
        GameObject host; AudioSource source;
        internal void Play(WaveAudio.Pcm pcm, float volume) {
            if (!host) { host = new GameObject("MICRO wave output"); UnityEngine.Object.DontDestroyOnLoad(host); source = host.AddComponent<AudioSource>(); }
            Release();
            var clip = AudioClip.Create("MICRO wave " + Math.Round(pcm.Samples.Length / pcm.Channels * 1000.0 / pcm.Rate) + "ms", pcm.Samples.Length / pcm.Channels, pcm.Channels, pcm.Rate, false);
            clip.SetData(pcm.Samples, 0);
            source.clip = clip; source.volume = volume; source.Play();
        }
        /// <summary>Frees a clip once it has played to its end.</summary>
        internal void Poll() { if (source && source.clip && !source.isPlaying) Release(); }
        void Release() { if (source.clip) UnityEngine.Object.Destroy(source.clip); source.clip = null; }
        public void Dispose() { if (host) UnityEngine.Object.Destroy(host); }
    }
}
