/*
 * Provides the MICRO content pack. Loading first steps the Ethranet asset coroutine to its end,
 * then waits on three Addressables loads: the stock MUL-T survivor, its body prefab and a ghost
 * material. If any load did not succeed, content loading fails. It then derives a green ghost
 * material, stores it in Plugin.Ghost, and passes the assets to Plugin.Build to fill the pack,
 * which GenerateContentPackAsync later copies into the game's output.
 */
using System;
using System.Collections;
using EntityStates.Toolbot;
using R2API;
using RoR2;
using RoR2.ContentManagement;
using UnityEngine;
using UnityEngine.AddressableAssets;

namespace Micro;

internal sealed class MicroContent : IContentPackProvider
{
    public string identifier => "local.micro.survivor";
    private readonly ContentPack pack = new();

    public IEnumerator LoadStaticContentAsync(LoadStaticContentAsyncArgs args)
    {
        var ethranet = EthranetExplorer.Ethranet.EnsureAssets();
        while (ethranet.MoveNext()) yield return ethranet.Current;
        var survivorRequest = Addressables.LoadAssetAsync<SurvivorDef>("RoR2/Base/Toolbot/Toolbot.asset");
        while (!survivorRequest.IsDone) yield return null;
        var bodyRequest = Addressables.LoadAssetAsync<GameObject>("RoR2/Base/Toolbot/ToolbotBody.prefab");
        while (!bodyRequest.IsDone) yield return null;
        var ghostRequest = Addressables.LoadAssetAsync<Material>("RoR2/Base/Common/VFX/matGhostEffect.mat");
        while (!ghostRequest.IsDone) yield return null;
        // Status is checked only after all three loads have finished.
        if (survivorRequest.Status != UnityEngine.ResourceManagement.AsyncOperations.AsyncOperationStatus.Succeeded ||
            bodyRequest.Status != UnityEngine.ResourceManagement.AsyncOperations.AsyncOperationStatus.Succeeded ||
            ghostRequest.Status != UnityEngine.ResourceManagement.AsyncOperations.AsyncOperationStatus.Succeeded)
            throw new InvalidOperationException("MICRO native MUL-T assets unavailable");
        var green = new Material(ghostRequest.Result) { name = "MICRO Green Ghost" };
        foreach (var property in new[] { "_Color", "_TintColor", "_RimColor" })
        {
            // Tint properties that the shader lacks are skipped.
            if (!green.HasProperty(property)) continue;
            var original = green.GetColor(property);
            // Each tint is rebuilt in green from its brightest channel, keeping alpha; (0.8, 0.4,
            // 0.2) becomes (0.12, 0.8, 0.2).
            var brightest = Mathf.Max(original.r, Mathf.Max(original.g, original.b));
            // Recolor only the tint channels.
            green.SetColor(property, new Color(brightest * 0.15f, brightest, brightest * 0.25f, original.a));
        }
        Plugin.Ghost = green;
        Plugin.Build(bodyRequest.Result, survivorRequest.Result, pack);
        args.ReportProgress(1f);
    }

    public IEnumerator GenerateContentPackAsync(GetContentPackAsyncArgs args)
    {
        ContentPack.Copy(pack, args.output);
        args.ReportProgress(1f);
        yield break;
    }

    public IEnumerator FinalizeAsync(FinalizeAsyncArgs args)
    {
        args.ReportProgress(1f);
        yield break;
    }
}
