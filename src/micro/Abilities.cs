/*
 * Decides when MICRO's primary attack is ready: the base check must pass and the body must have an
 * idle MicroController, no open Ethranet browsing and an aim target; MicroStance takes its primary
 * from the locator's primary slot.
 */
using EntityStates.Toolbot;
using RoR2;
using RoR2.Skills;
using UnityEngine;

namespace Micro;

public sealed class MicroAttackSkillDef : SkillDef
{
    public override bool IsReady(GenericSkill slot)
    {
        if (!base.IsReady(slot) || !slot.characterBody) return false;
        var controller = slot.characterBody.GetComponent<MicroController>();
        return controller && !controller.Busy && !EthranetExplorer.Ethranet.IsBrowsing(slot.characterBody) &&
            MicroController.AimTarget(slot.characterBody);
    }
}

public sealed class MicroStance : ToolbotStanceBase
{
    public override GenericSkill GetCurrentPrimarySkill() => skillLocator.primary;
}
