/*
 * Plays an embedded success or failure sound once per round when the controller reaches that
 * phase. Any exception permanently silences this component.
 */
using System.IO;
using UnityEngine;
namespace Micro{sealed class MicroFeedback:MonoBehaviour{readonly WaveOutput output=new WaveOutput();uint round=uint.MaxValue;bool failed;
internal void Show(MicroController actor){
// round begins at uint.MaxValue, so the first finished round always plays.
if(failed||round==actor.Round||(actor.Phase!=MicroPhase.Success&&actor.Phase!=MicroPhase.Failure))return;round=actor.Round;
try{using(var wave=typeof(MicroFeedback).Assembly.GetManifestResourceStream(actor.Phase==MicroPhase.Success
 ?"Micro.Audio.Success.wav":"Micro.Audio.Failure.wav")){if(wave==null)return;using(var bytes=new MemoryStream()){wave.CopyTo(bytes);
output.Play(WaveAudio.Decode(bytes.ToArray()),.8f);}}}catch(System.Exception e){failed=true;Debug.LogWarning("MICRO feedback: "+e.Message);}}
void Update(){if(!failed)try{output.Poll();}catch(System.Exception){failed=true;}}
void OnDestroy()=>output.Dispose();}}
